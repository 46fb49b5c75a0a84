<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBShuffleRecordsEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDBShuffleRecordsEditor))
        Me.TxtIndexNumber = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.TxtDBAnswerText = New System.Windows.Forms.TextBox
        Me.CmdDeleteActiveAnswer = New System.Windows.Forms.Button
        Me.CmdAddNewAnswer = New System.Windows.Forms.Button
        Me.CmdJumpToIndex = New System.Windows.Forms.Button
        Me.CmdSaveRecord = New System.Windows.Forms.Button
        Me.CmdPreviousIndex = New System.Windows.Forms.Button
        Me.CmdFirstIndex = New System.Windows.Forms.Button
        Me.CmdLastIndex = New System.Windows.Forms.Button
        Me.CmdNextIndex = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelTotalAnswersFound = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.OpenFileXml = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileXml = New System.Windows.Forms.SaveFileDialog
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtIndexNumber
        '
        Me.TxtIndexNumber.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIndexNumber.ForeColor = System.Drawing.Color.Gray
        Me.TxtIndexNumber.Location = New System.Drawing.Point(167, 35)
        Me.TxtIndexNumber.Name = "TxtIndexNumber"
        Me.TxtIndexNumber.Size = New System.Drawing.Size(94, 27)
        Me.TxtIndexNumber.TabIndex = 19
        Me.TxtIndexNumber.Text = "1"
        Me.TxtIndexNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolStripButton2, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(692, 32)
        Me.ToolStrip1.TabIndex = 23
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 32)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources.scroll_delete
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(154, 29)
        Me.ToolStripButton4.Text = "Erase all answers"
        Me.ToolStripButton4.ToolTipText = "Erase Database contents"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.icon_xml
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(112, 29)
        Me.ToolStripButton3.Text = "Import Xml"
        Me.ToolStripButton3.ToolTipText = "You can import the Tarot Data directly from an Quarodor Tarot Xml file."
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.icon_xml
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(110, 29)
        Me.ToolStripButton2.Text = "Export Xml"
        Me.ToolStripButton2.ToolTipText = "You can export the entire tarot data of this database into an independent Xml f" & _
            "ile"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources._exit
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 29)
        Me.ToolStripButton1.Text = "Close"
        Me.ToolStripButton1.ToolTipText = "Exit Application"
        '
        'TxtDBAnswerText
        '
        Me.TxtDBAnswerText.BackColor = System.Drawing.Color.OldLace
        Me.TxtDBAnswerText.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDBAnswerText.Location = New System.Drawing.Point(5, 219)
        Me.TxtDBAnswerText.Multiline = True
        Me.TxtDBAnswerText.Name = "TxtDBAnswerText"
        Me.TxtDBAnswerText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDBAnswerText.Size = New System.Drawing.Size(675, 219)
        Me.TxtDBAnswerText.TabIndex = 24
        '
        'CmdDeleteActiveAnswer
        '
        Me.CmdDeleteActiveAnswer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDeleteActiveAnswer.Image = My.Resources.Resources.scroll_delete
        Me.CmdDeleteActiveAnswer.Location = New System.Drawing.Point(537, 35)
        Me.CmdDeleteActiveAnswer.Name = "CmdDeleteActiveAnswer"
        Me.CmdDeleteActiveAnswer.Size = New System.Drawing.Size(100, 70)
        Me.CmdDeleteActiveAnswer.TabIndex = 25
        Me.CmdDeleteActiveAnswer.Text = "Delete this answer"
        Me.CmdDeleteActiveAnswer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdDeleteActiveAnswer.UseVisualStyleBackColor = True
        '
        'CmdAddNewAnswer
        '
        Me.CmdAddNewAnswer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAddNewAnswer.Image = My.Resources.Resources.db_add
        Me.CmdAddNewAnswer.Location = New System.Drawing.Point(431, 35)
        Me.CmdAddNewAnswer.Name = "CmdAddNewAnswer"
        Me.CmdAddNewAnswer.Size = New System.Drawing.Size(100, 70)
        Me.CmdAddNewAnswer.TabIndex = 22
        Me.CmdAddNewAnswer.Text = "Add new answer"
        Me.CmdAddNewAnswer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdAddNewAnswer.UseVisualStyleBackColor = True
        '
        'CmdJumpToIndex
        '
        Me.CmdJumpToIndex.BackColor = System.Drawing.Color.LightGray
        Me.CmdJumpToIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdJumpToIndex.Image = My.Resources.Resources.dbjump
        Me.CmdJumpToIndex.Location = New System.Drawing.Point(167, 64)
        Me.CmdJumpToIndex.Name = "CmdJumpToIndex"
        Me.CmdJumpToIndex.Size = New System.Drawing.Size(94, 41)
        Me.CmdJumpToIndex.TabIndex = 20
        Me.CmdJumpToIndex.UseVisualStyleBackColor = False
        '
        'CmdSaveRecord
        '
        Me.CmdSaveRecord.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSaveRecord.Image = My.Resources.Resources.savedbas
        Me.CmdSaveRecord.Location = New System.Drawing.Point(167, 111)
        Me.CmdSaveRecord.Name = "CmdSaveRecord"
        Me.CmdSaveRecord.Size = New System.Drawing.Size(94, 70)
        Me.CmdSaveRecord.TabIndex = 21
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
        Me.CmdPreviousIndex.Location = New System.Drawing.Point(86, 35)
        Me.CmdPreviousIndex.Name = "CmdPreviousIndex"
        Me.CmdPreviousIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdPreviousIndex.TabIndex = 16
        Me.CmdPreviousIndex.Text = "Previous"
        Me.CmdPreviousIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdPreviousIndex.UseVisualStyleBackColor = False
        '
        'CmdFirstIndex
        '
        Me.CmdFirstIndex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CmdFirstIndex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdFirstIndex.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdFirstIndex.Image = CType(resources.GetObject("CmdFirstIndex.Image"), System.Drawing.Image)
        Me.CmdFirstIndex.Location = New System.Drawing.Point(5, 35)
        Me.CmdFirstIndex.Name = "CmdFirstIndex"
        Me.CmdFirstIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdFirstIndex.TabIndex = 15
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
        Me.CmdLastIndex.Location = New System.Drawing.Point(350, 35)
        Me.CmdLastIndex.Name = "CmdLastIndex"
        Me.CmdLastIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdLastIndex.TabIndex = 18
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
        Me.CmdNextIndex.Location = New System.Drawing.Point(269, 35)
        Me.CmdNextIndex.Name = "CmdNextIndex"
        Me.CmdNextIndex.Size = New System.Drawing.Size(75, 70)
        Me.CmdNextIndex.TabIndex = 17
        Me.CmdNextIndex.Text = "Next"
        Me.CmdNextIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdNextIndex.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(396, 18)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Enter or edit the Answer below in the text field."
        '
        'LabelTotalAnswersFound
        '
        Me.LabelTotalAnswersFound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTotalAnswersFound.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTotalAnswersFound.Location = New System.Drawing.Point(5, 111)
        Me.LabelTotalAnswersFound.Name = "LabelTotalAnswersFound"
        Me.LabelTotalAnswersFound.Size = New System.Drawing.Size(156, 70)
        Me.LabelTotalAnswersFound.TabIndex = 27
        Me.LabelTotalAnswersFound.Text = "Total answers found in Database:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(267, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(413, 90)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'OpenFileXml
        '
        Me.OpenFileXml.DefaultExt = "*.xml"
        Me.OpenFileXml.Filter = "Tarot Xml based files *.xml|*.xml"
        Me.OpenFileXml.RestoreDirectory = True
        Me.OpenFileXml.Title = "Import Tarot Table from an Quarodor related Xml file"
        '
        'SaveFileXml
        '
        Me.SaveFileXml.DefaultExt = "*.xml"
        Me.SaveFileXml.Filter = "Xml files *.xml|*.xml"
        Me.SaveFileXml.RestoreDirectory = True
        Me.SaveFileXml.Title = "Exporting Tarot Data into an Xml file."
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(5, 444)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(675, 23)
        Me.ProgressBar1.TabIndex = 29
        '
        'FrmDBOracleAnswersEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 473)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelTotalAnswersFound)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdDeleteActiveAnswer)
        Me.Controls.Add(Me.TxtDBAnswerText)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.CmdAddNewAnswer)
        Me.Controls.Add(Me.CmdJumpToIndex)
        Me.Controls.Add(Me.CmdSaveRecord)
        Me.Controls.Add(Me.CmdPreviousIndex)
        Me.Controls.Add(Me.TxtIndexNumber)
        Me.Controls.Add(Me.CmdFirstIndex)
        Me.Controls.Add(Me.CmdLastIndex)
        Me.Controls.Add(Me.CmdNextIndex)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDBOracleAnswersEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database - Quarodor Oracle Answer-set builder, editor, importer, exporter"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdJumpToIndex As System.Windows.Forms.Button
    Friend WithEvents CmdSaveRecord As System.Windows.Forms.Button
    Friend WithEvents CmdPreviousIndex As System.Windows.Forms.Button
    Friend WithEvents TxtIndexNumber As System.Windows.Forms.TextBox
    Friend WithEvents CmdFirstIndex As System.Windows.Forms.Button
    Friend WithEvents CmdLastIndex As System.Windows.Forms.Button
    Friend WithEvents CmdNextIndex As System.Windows.Forms.Button
    Friend WithEvents CmdAddNewAnswer As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtDBAnswerText As System.Windows.Forms.TextBox
    Friend WithEvents CmdDeleteActiveAnswer As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelTotalAnswersFound As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileXml As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileXml As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
