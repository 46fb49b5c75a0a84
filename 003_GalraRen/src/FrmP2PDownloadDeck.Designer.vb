<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmP2PDownloadDeck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmP2PDownloadDeck))
        Me.CmdClose = New System.Windows.Forms.Button
        Me.CmdAbortDownload = New System.Windows.Forms.Button
        Me.ProgressPercentDone = New System.Windows.Forms.ProgressBar
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TxtTotalBytesDownloaded = New System.Windows.Forms.TextBox
        Me.TxtTotalBytesRemaining = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtNetworkStatus = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RTBStatus = New System.Windows.Forms.RichTextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PBNetFileCopy = New System.Windows.Forms.PictureBox
        Me.TxtDeckSize = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmdBeginDownload = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtDeckTitle = New System.Windows.Forms.TextBox
        Me.LblAppInfo = New System.Windows.Forms.Label
        Me.DemoTarotCard = New GalraRen.TarotCard
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PBNetFileCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DemoTarotCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdClose.Enabled = False
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdClose.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdClose.ForeColor = System.Drawing.Color.OrangeRed
        Me.CmdClose.Image = Global.GalraRen.My.Resources.Resources.Exit2
        Me.CmdClose.Location = New System.Drawing.Point(382, 534)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(115, 80)
        Me.CmdClose.TabIndex = 28
        Me.CmdClose.Text = "Close"
        Me.CmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'CmdAbortDownload
        '
        Me.CmdAbortDownload.Enabled = False
        Me.CmdAbortDownload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdAbortDownload.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAbortDownload.Image = Global.GalraRen.My.Resources.Resources.Cancel
        Me.CmdAbortDownload.Location = New System.Drawing.Point(503, 534)
        Me.CmdAbortDownload.Name = "CmdAbortDownload"
        Me.CmdAbortDownload.Size = New System.Drawing.Size(115, 80)
        Me.CmdAbortDownload.TabIndex = 26
        Me.CmdAbortDownload.Text = "Abort"
        Me.CmdAbortDownload.UseVisualStyleBackColor = True
        '
        'ProgressPercentDone
        '
        Me.ProgressPercentDone.Location = New System.Drawing.Point(109, 78)
        Me.ProgressPercentDone.Name = "ProgressPercentDone"
        Me.ProgressPercentDone.Size = New System.Drawing.Size(332, 23)
        Me.ProgressPercentDone.Step = 1
        Me.ProgressPercentDone.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(339, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 18)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Remaining:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(2, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 18)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Percent done:"
        '
        'TxtTotalBytesDownloaded
        '
        Me.TxtTotalBytesDownloaded.BackColor = System.Drawing.Color.Snow
        Me.TxtTotalBytesDownloaded.Location = New System.Drawing.Point(109, 9)
        Me.TxtTotalBytesDownloaded.Name = "TxtTotalBytesDownloaded"
        Me.TxtTotalBytesDownloaded.ReadOnly = True
        Me.TxtTotalBytesDownloaded.Size = New System.Drawing.Size(170, 23)
        Me.TxtTotalBytesDownloaded.TabIndex = 22
        Me.TxtTotalBytesDownloaded.Text = "0"
        '
        'TxtTotalBytesRemaining
        '
        Me.TxtTotalBytesRemaining.BackColor = System.Drawing.Color.Snow
        Me.TxtTotalBytesRemaining.Location = New System.Drawing.Point(431, 10)
        Me.TxtTotalBytesRemaining.Name = "TxtTotalBytesRemaining"
        Me.TxtTotalBytesRemaining.ReadOnly = True
        Me.TxtTotalBytesRemaining.Size = New System.Drawing.Size(170, 23)
        Me.TxtTotalBytesRemaining.TabIndex = 24
        Me.TxtTotalBytesRemaining.Tag = ""
        Me.TxtTotalBytesRemaining.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(3, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 18)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Downloaded:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(3, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 18)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Status:"
        '
        'TxtNetworkStatus
        '
        Me.TxtNetworkStatus.BackColor = System.Drawing.Color.Snow
        Me.TxtNetworkStatus.Location = New System.Drawing.Point(109, 42)
        Me.TxtNetworkStatus.Name = "TxtNetworkStatus"
        Me.TxtNetworkStatus.ReadOnly = True
        Me.TxtNetworkStatus.Size = New System.Drawing.Size(492, 23)
        Me.TxtNetworkStatus.TabIndex = 23
        Me.TxtNetworkStatus.Text = "Idle"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PBNetFileCopy)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.ProgressPercentDone)
        Me.Panel1.Controls.Add(Me.TxtTotalBytesRemaining)
        Me.Panel1.Controls.Add(Me.TxtTotalBytesDownloaded)
        Me.Panel1.Controls.Add(Me.TxtNetworkStatus)
        Me.Panel1.Location = New System.Drawing.Point(12, 418)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(606, 108)
        Me.Panel1.TabIndex = 29
        '
        'RTBStatus
        '
        Me.RTBStatus.BackColor = System.Drawing.Color.LemonChiffon
        Me.RTBStatus.Location = New System.Drawing.Point(11, 316)
        Me.RTBStatus.Name = "RTBStatus"
        Me.RTBStatus.ReadOnly = True
        Me.RTBStatus.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTBStatus.Size = New System.Drawing.Size(607, 96)
        Me.RTBStatus.TabIndex = 30
        Me.RTBStatus.Text = ""
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.PapayaWhip
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TxtDeckSize)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.CmdBeginDownload)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TxtDeckTitle)
        Me.Panel2.Location = New System.Drawing.Point(238, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(380, 260)
        Me.Panel2.TabIndex = 32
        '
        'PBNetFileCopy
        '
        Me.PBNetFileCopy.BackColor = System.Drawing.Color.Transparent
        Me.PBNetFileCopy.Image = Global.GalraRen.My.Resources.Resources.network_file_copy1
        Me.PBNetFileCopy.Location = New System.Drawing.Point(447, 68)
        Me.PBNetFileCopy.Name = "PBNetFileCopy"
        Me.PBNetFileCopy.Size = New System.Drawing.Size(107, 35)
        Me.PBNetFileCopy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBNetFileCopy.TabIndex = 34
        Me.PBNetFileCopy.TabStop = False
        Me.PBNetFileCopy.Visible = False
        '
        'TxtDeckSize
        '
        Me.TxtDeckSize.BackColor = System.Drawing.Color.Cornsilk
        Me.TxtDeckSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDeckSize.Location = New System.Drawing.Point(140, 227)
        Me.TxtDeckSize.Name = "TxtDeckSize"
        Me.TxtDeckSize.ReadOnly = True
        Me.TxtDeckSize.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDeckSize.Size = New System.Drawing.Size(235, 23)
        Me.TxtDeckSize.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(139, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 16)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Deck .zip file Size:"
        '
        'CmdBeginDownload
        '
        Me.CmdBeginDownload.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdBeginDownload.Enabled = False
        Me.CmdBeginDownload.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBeginDownload.Image = Global.GalraRen.My.Resources.Resources.download1
        Me.CmdBeginDownload.Location = New System.Drawing.Point(6, 135)
        Me.CmdBeginDownload.Name = "CmdBeginDownload"
        Me.CmdBeginDownload.Size = New System.Drawing.Size(130, 115)
        Me.CmdBeginDownload.TabIndex = 34
        Me.CmdBeginDownload.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Tarot Deck Title:"
        '
        'TxtDeckTitle
        '
        Me.TxtDeckTitle.BackColor = System.Drawing.Color.Cornsilk
        Me.TxtDeckTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDeckTitle.Location = New System.Drawing.Point(3, 25)
        Me.TxtDeckTitle.Multiline = True
        Me.TxtDeckTitle.Name = "TxtDeckTitle"
        Me.TxtDeckTitle.ReadOnly = True
        Me.TxtDeckTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDeckTitle.Size = New System.Drawing.Size(372, 50)
        Me.TxtDeckTitle.TabIndex = 33
        '
        'LblAppInfo
        '
        Me.LblAppInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblAppInfo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAppInfo.ForeColor = System.Drawing.Color.Maroon
        Me.LblAppInfo.Location = New System.Drawing.Point(12, 534)
        Me.LblAppInfo.Name = "LblAppInfo"
        Me.LblAppInfo.Size = New System.Drawing.Size(364, 79)
        Me.LblAppInfo.TabIndex = 33
        Me.LblAppInfo.Text = "Info"
        '
        'DemoTarotCard
        '
        Me.DemoTarotCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DemoTarotCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DemoTarotCard.Location = New System.Drawing.Point(11, 12)
        Me.DemoTarotCard.Name = "DemoTarotCard"
        Me.DemoTarotCard.Size = New System.Drawing.Size(210, 298)
        Me.DemoTarotCard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.DemoTarotCard.TabIndex = 31
        Me.DemoTarotCard.TabStop = False
        '
        'FrmP2PDownloadDeck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.GalraRen.My.Resources.Resources.numerology_bg
        Me.ClientSize = New System.Drawing.Size(634, 622)
        Me.Controls.Add(Me.LblAppInfo)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DemoTarotCard)
        Me.Controls.Add(Me.RTBStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdAbortDownload)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmP2PDownloadDeck"
        Me.Text = "Request Tarot Deck - "
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PBNetFileCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DemoTarotCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdAbortDownload As System.Windows.Forms.Button
    Friend WithEvents ProgressPercentDone As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtTotalBytesDownloaded As System.Windows.Forms.TextBox
    Friend WithEvents TxtTotalBytesRemaining As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtNetworkStatus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RTBStatus As System.Windows.Forms.RichTextBox
    Friend WithEvents DemoTarotCard As GalraRen.TarotCard
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDeckTitle As System.Windows.Forms.TextBox
    Friend WithEvents LblAppInfo As System.Windows.Forms.Label
    Friend WithEvents CmdBeginDownload As System.Windows.Forms.Button
    Friend WithEvents TxtDeckSize As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PBNetFileCopy As System.Windows.Forms.PictureBox
End Class
