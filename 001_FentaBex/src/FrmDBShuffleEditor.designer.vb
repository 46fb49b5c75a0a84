<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBShuffleEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDBShuffleEditor))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmdDeleteActiveRecord = New System.Windows.Forms.Button()
        Me.CmdJumpToIndex = New System.Windows.Forms.Button()
        Me.CmdSaveRecord = New System.Windows.Forms.Button()
        Me.CmdPreviousIndex = New System.Windows.Forms.Button()
        Me.TxtIndexNumber = New System.Windows.Forms.TextBox()
        Me.CmdFirstIndex = New System.Windows.Forms.Button()
        Me.CmdLastIndex = New System.Windows.Forms.Button()
        Me.CmdNextIndex = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtDBReading1 = New System.Windows.Forms.TextBox()
        Me.TxtDBReading2 = New System.Windows.Forms.TextBox()
        Me.TxtDBReading4 = New System.Windows.Forms.TextBox()
        Me.TxtDBReading3 = New System.Windows.Forms.TextBox()
        Me.TxtDBReading5 = New System.Windows.Forms.TextBox()
        Me.TxtDBReading6 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.CardImage = New FentaBex.TarotCard()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtDBCardTitle = New System.Windows.Forms.TextBox()
        Me.SaveFileXml = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileXml = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSButtonFillDefaultTitles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.CardImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator5, Me.ToolStripButton5, Me.ToolStripButton7, Me.ToolStripSeparator1, Me.TSButtonFillDefaultTitles, Me.ToolStripSeparator3, Me.ToolStripButton4})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(934, 70)
        Me.ToolStrip1.TabIndex = 24
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.scroll_delete
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(129, 32)
        Me.ToolStripButton1.Text = "Erase content"
        Me.ToolStripButton1.ToolTipText = "Erase Database contents"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.icon_xml
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(112, 32)
        Me.ToolStripButton2.Text = "Import Xml"
        Me.ToolStripButton2.ToolTipText = "You can import the Tarot Data directly from an Quarodor Tarot Xml file."
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.icon_xml
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(110, 32)
        Me.ToolStripButton3.Text = "Export Xml"
        Me.ToolStripButton3.ToolTipText = "You can export the entire tarot data of this database into an independent Xml fi" & _
            "le"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.fill
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(198, 32)
        Me.ToolStripButton5.Text = "Fill Phrase in all records"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = My.Resources.Resources.fill
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(223, 32)
        Me.ToolStripButton7.Text = "Fill Phrase in empty records"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources._exit
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(74, 32)
        Me.ToolStripButton4.Text = "Close"
        Me.ToolStripButton4.ToolTipText = "Exit Application"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(657, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(265, 132)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'CmdDeleteActiveRecord
        '
        Me.CmdDeleteActiveRecord.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDeleteActiveRecord.Image = My.Resources.Resources.scroll_delete
        Me.CmdDeleteActiveRecord.Location = New System.Drawing.Point(821, 98)
        Me.CmdDeleteActiveRecord.Name = "CmdDeleteActiveRecord"
        Me.CmdDeleteActiveRecord.Size = New System.Drawing.Size(100, 70)
        Me.CmdDeleteActiveRecord.TabIndex = 37
        Me.CmdDeleteActiveRecord.Text = "Erase this record"
        Me.CmdDeleteActiveRecord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdDeleteActiveRecord.UseVisualStyleBackColor = True
        '
        'CmdJumpToIndex
        '
        Me.CmdJumpToIndex.BackColor = System.Drawing.Color.LightGray
        Me.CmdJumpToIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdJumpToIndex.Image = My.Resources.Resources.dbjump
        Me.CmdJumpToIndex.Location = New System.Drawing.Point(557, 127)
        Me.CmdJumpToIndex.Name = "CmdJumpToIndex"
        Me.CmdJumpToIndex.Size = New System.Drawing.Size(94, 41)
        Me.CmdJumpToIndex.TabIndex = 34
        Me.CmdJumpToIndex.UseVisualStyleBackColor = False
        '
        'CmdSaveRecord
        '
        Me.CmdSaveRecord.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSaveRecord.Image = My.Resources.Resources.savedbas
        Me.CmdSaveRecord.Location = New System.Drawing.Point(557, 174)
        Me.CmdSaveRecord.Name = "CmdSaveRecord"
        Me.CmdSaveRecord.Size = New System.Drawing.Size(94, 70)
        Me.CmdSaveRecord.TabIndex = 35
        Me.CmdSaveRecord.Text = "Save"
        Me.CmdSaveRecord.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdSaveRecord.UseVisualStyleBackColor = True
        '
        'CmdPreviousIndex
        '
        Me.CmdPreviousIndex.BackColor = System.Drawing.Color.Gainsboro
        Me.CmdPreviousIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdPreviousIndex.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdPreviousIndex.Image = My.Resources.Resources.dbprevious
        Me.CmdPreviousIndex.Location = New System.Drawing.Point(476, 98)
        Me.CmdPreviousIndex.Name = "CmdPreviousIndex"
        Me.CmdPreviousIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdPreviousIndex.TabIndex = 30
        Me.CmdPreviousIndex.Text = "Previous"
        Me.CmdPreviousIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdPreviousIndex.UseVisualStyleBackColor = False
        '
        'TxtIndexNumber
        '
        Me.TxtIndexNumber.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIndexNumber.ForeColor = System.Drawing.Color.Gray
        Me.TxtIndexNumber.Location = New System.Drawing.Point(557, 98)
        Me.TxtIndexNumber.Name = "TxtIndexNumber"
        Me.TxtIndexNumber.Size = New System.Drawing.Size(94, 27)
        Me.TxtIndexNumber.TabIndex = 33
        Me.TxtIndexNumber.Text = "0"
        Me.TxtIndexNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CmdFirstIndex
        '
        Me.CmdFirstIndex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CmdFirstIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdFirstIndex.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdFirstIndex.Image = CType(resources.GetObject("CmdFirstIndex.Image"), System.Drawing.Image)
        Me.CmdFirstIndex.Location = New System.Drawing.Point(395, 98)
        Me.CmdFirstIndex.Name = "CmdFirstIndex"
        Me.CmdFirstIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdFirstIndex.TabIndex = 29
        Me.CmdFirstIndex.Text = "First"
        Me.CmdFirstIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdFirstIndex.UseVisualStyleBackColor = False
        '
        'CmdLastIndex
        '
        Me.CmdLastIndex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CmdLastIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdLastIndex.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLastIndex.Image = My.Resources.Resources.dblast
        Me.CmdLastIndex.Location = New System.Drawing.Point(740, 98)
        Me.CmdLastIndex.Name = "CmdLastIndex"
        Me.CmdLastIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdLastIndex.TabIndex = 32
        Me.CmdLastIndex.Text = "Last"
        Me.CmdLastIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdLastIndex.UseVisualStyleBackColor = False
        '
        'CmdNextIndex
        '
        Me.CmdNextIndex.BackColor = System.Drawing.Color.LightGray
        Me.CmdNextIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdNextIndex.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNextIndex.Image = My.Resources.Resources.dbnext
        Me.CmdNextIndex.Location = New System.Drawing.Point(659, 98)
        Me.CmdNextIndex.Name = "CmdNextIndex"
        Me.CmdNextIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdNextIndex.TabIndex = 31
        Me.CmdNextIndex.Text = "Next"
        Me.CmdNextIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdNextIndex.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(374, 283)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 14)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Reading 1:"
        '
        'TxtDBReading1
        '
        Me.TxtDBReading1.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading1.Location = New System.Drawing.Point(377, 300)
        Me.TxtDBReading1.Multiline = True
        Me.TxtDBReading1.Name = "TxtDBReading1"
        Me.TxtDBReading1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading1.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading1.TabIndex = 41
        '
        'TxtDBReading2
        '
        Me.TxtDBReading2.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading2.Location = New System.Drawing.Point(377, 370)
        Me.TxtDBReading2.Multiline = True
        Me.TxtDBReading2.Name = "TxtDBReading2"
        Me.TxtDBReading2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading2.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading2.TabIndex = 42
        '
        'TxtDBReading4
        '
        Me.TxtDBReading4.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading4.Location = New System.Drawing.Point(377, 510)
        Me.TxtDBReading4.Multiline = True
        Me.TxtDBReading4.Name = "TxtDBReading4"
        Me.TxtDBReading4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading4.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading4.TabIndex = 46
        '
        'TxtDBReading3
        '
        Me.TxtDBReading3.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading3.Location = New System.Drawing.Point(377, 440)
        Me.TxtDBReading3.Multiline = True
        Me.TxtDBReading3.Name = "TxtDBReading3"
        Me.TxtDBReading3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading3.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading3.TabIndex = 45
        '
        'TxtDBReading5
        '
        Me.TxtDBReading5.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading5.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading5.Location = New System.Drawing.Point(377, 580)
        Me.TxtDBReading5.Multiline = True
        Me.TxtDBReading5.Name = "TxtDBReading5"
        Me.TxtDBReading5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading5.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading5.TabIndex = 45
        '
        'TxtDBReading6
        '
        Me.TxtDBReading6.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBReading6.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBReading6.Location = New System.Drawing.Point(377, 650)
        Me.TxtDBReading6.Multiline = True
        Me.TxtDBReading6.Name = "TxtDBReading6"
        Me.TxtDBReading6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBReading6.Size = New System.Drawing.Size(545, 50)
        Me.TxtDBReading6.TabIndex = 45
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(374, 353)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 14)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Reading 2:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(374, 423)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 14)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Reading 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(374, 493)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 14)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Reading 4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(374, 563)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 14)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Reading 5:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(374, 633)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 14)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Reading 6:"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(395, 174)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(156, 70)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "The range of working is from 0 to 81 numbers of cards. There are only 82 Cards in " & _
            "total."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ProgressBar1)
        Me.GroupBox1.Controls.Add(Me.CardImage)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtDBCardTitle)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 545)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Card's Image"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 521)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(338, 12)
        Me.ProgressBar1.TabIndex = 15
        '
        'CardImage
        '
        Me.CardImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CardImage.Image = My.Resources.Resources.cardcover
        Me.CardImage.Location = New System.Drawing.Point(12, 19)
        Me.CardImage.Name = "CardImage"
        Me.CardImage.Size = New System.Drawing.Size(294, 422)
        Me.CardImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CardImage.TabIndex = 14
        Me.CardImage.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 444)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 18)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Card's Title/Label:"
        '
        'TxtDBCardTitle
        '
        Me.TxtDBCardTitle.BackColor = System.Drawing.Color.Cornsilk
        Me.TxtDBCardTitle.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBCardTitle.Location = New System.Drawing.Point(12, 465)
        Me.TxtDBCardTitle.Multiline = True
        Me.TxtDBCardTitle.Name = "TxtDBCardTitle"
        Me.TxtDBCardTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBCardTitle.Size = New System.Drawing.Size(338, 50)
        Me.TxtDBCardTitle.TabIndex = 5
        Me.TxtDBCardTitle.Text = "Card's Title/Label should be typed here."
        '
        'SaveFileXml
        '
        Me.SaveFileXml.DefaultExt = "*.xml"
        Me.SaveFileXml.Filter = "Xml files *.xml|*.xml"
        Me.SaveFileXml.RestoreDirectory = True
        Me.SaveFileXml.Title = "Exporting Tarot Data into an Xml file."
        '
        'OpenFileXml
        '
        Me.OpenFileXml.DefaultExt = "*.xml"
        Me.OpenFileXml.Filter = "Tarot Xml based files *.xml|*.xml"
        Me.OpenFileXml.RestoreDirectory = True
        Me.OpenFileXml.Title = "Import Tarot Table from an Quarodor related Xml file"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'TSButtonFillDefaultTitles
        '
        Me.TSButtonFillDefaultTitles.Image = My.Resources.Resources.fill
        Me.TSButtonFillDefaultTitles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSButtonFillDefaultTitles.Name = "TSButtonFillDefaultTitles"
        Me.TSButtonFillDefaultTitles.Size = New System.Drawing.Size(146, 32)
        Me.TSButtonFillDefaultTitles.Text = "Fill default titles"
        Me.TSButtonFillDefaultTitles.ToolTipText = "Click here to fill Default Factory Tarot Card Titles into all Tarot Card Title re" & _
            "cords..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'FrmDBShuffleEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 712)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtDBReading4)
        Me.Controls.Add(Me.TxtDBReading6)
        Me.Controls.Add(Me.TxtDBReading5)
        Me.Controls.Add(Me.TxtDBReading3)
        Me.Controls.Add(Me.TxtDBReading2)
        Me.Controls.Add(Me.TxtDBReading1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmdDeleteActiveRecord)
        Me.Controls.Add(Me.CmdJumpToIndex)
        Me.Controls.Add(Me.CmdSaveRecord)
        Me.Controls.Add(Me.CmdPreviousIndex)
        Me.Controls.Add(Me.TxtIndexNumber)
        Me.Controls.Add(Me.CmdFirstIndex)
        Me.Controls.Add(Me.CmdLastIndex)
        Me.Controls.Add(Me.CmdNextIndex)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmDBShuffleEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quarodor Tarot Card Shuffle Database Editor (Edit 6 different readings)"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.CardImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmdDeleteActiveRecord As System.Windows.Forms.Button
    Friend WithEvents CmdJumpToIndex As System.Windows.Forms.Button
    Friend WithEvents CmdSaveRecord As System.Windows.Forms.Button
    Friend WithEvents CmdPreviousIndex As System.Windows.Forms.Button
    Friend WithEvents TxtIndexNumber As System.Windows.Forms.TextBox
    Friend WithEvents CmdFirstIndex As System.Windows.Forms.Button
    Friend WithEvents CmdLastIndex As System.Windows.Forms.Button
    Friend WithEvents CmdNextIndex As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtDBReading1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDBReading2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDBReading4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDBReading3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDBReading5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDBReading6 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CardImage As TarotCard
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDBCardTitle As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileXml As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileXml As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSButtonFillDefaultTitles As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
