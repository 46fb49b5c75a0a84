<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmP2PSharedDecks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmP2PSharedDecks))
        Me.CmdImportDecks = New System.Windows.Forms.Button
        Me.CmdDeleteAll = New System.Windows.Forms.Button
        Me.CmdDelete = New System.Windows.Forms.Button
        Me.LVSharedDecks = New System.Windows.Forms.ListView
        Me.ColumnHeader0 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.CmdCheckAll = New System.Windows.Forms.Button
        Me.CmdUncheckAll = New System.Windows.Forms.Button
        Me.CmdReindex = New System.Windows.Forms.Button
        Me.CmdSharedFileExecute = New System.Windows.Forms.Button
        Me.CmdPublishMyDecks = New System.Windows.Forms.Button
        Me.CmdOpenSharedfilesFolder = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSSharedDecksCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSMaxDecksToShare = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSMaxDeckFileSize = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.CmdOpenDownloadsFolder = New System.Windows.Forms.Button
        Me.CmdMyDownloads = New System.Windows.Forms.Button
        Me.CmdClose = New System.Windows.Forms.Button
        Me.CmdUnshareFiles = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.CmdFilesExport = New System.Windows.Forms.Button
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdImportDecks
        '
        Me.CmdImportDecks.BackColor = System.Drawing.SystemColors.Control
        Me.CmdImportDecks.Location = New System.Drawing.Point(556, 13)
        Me.CmdImportDecks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdImportDecks.Name = "CmdImportDecks"
        Me.CmdImportDecks.Size = New System.Drawing.Size(100, 25)
        Me.CmdImportDecks.TabIndex = 29
        Me.CmdImportDecks.Text = "Import"
        Me.CmdImportDecks.UseVisualStyleBackColor = False
        '
        'CmdDeleteAll
        '
        Me.CmdDeleteAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDeleteAll.Location = New System.Drawing.Point(448, 13)
        Me.CmdDeleteAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdDeleteAll.Name = "CmdDeleteAll"
        Me.CmdDeleteAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdDeleteAll.TabIndex = 28
        Me.CmdDeleteAll.Text = "Delete all"
        Me.CmdDeleteAll.UseVisualStyleBackColor = False
        '
        'CmdDelete
        '
        Me.CmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDelete.Location = New System.Drawing.Point(340, 13)
        Me.CmdDelete.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(100, 25)
        Me.CmdDelete.TabIndex = 27
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.UseVisualStyleBackColor = False
        '
        'LVSharedDecks
        '
        Me.LVSharedDecks.BackColor = System.Drawing.Color.PowderBlue
        Me.LVSharedDecks.CheckBoxes = True
        Me.LVSharedDecks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader0, Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LVSharedDecks.FullRowSelect = True
        Me.LVSharedDecks.GridLines = True
        Me.LVSharedDecks.Location = New System.Drawing.Point(16, 44)
        Me.LVSharedDecks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LVSharedDecks.Name = "LVSharedDecks"
        Me.LVSharedDecks.Size = New System.Drawing.Size(715, 132)
        Me.LVSharedDecks.TabIndex = 23
        Me.LVSharedDecks.UseCompatibleStateImageBehavior = False
        Me.LVSharedDecks.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader0
        '
        Me.ColumnHeader0.Text = "My shared Deck filename"
        Me.ColumnHeader0.Width = 346
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Size"
        Me.ColumnHeader1.Width = 133
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "File GUID"
        Me.ColumnHeader2.Width = 279
        '
        'CmdCheckAll
        '
        Me.CmdCheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCheckAll.Location = New System.Drawing.Point(232, 13)
        Me.CmdCheckAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdCheckAll.Name = "CmdCheckAll"
        Me.CmdCheckAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdCheckAll.TabIndex = 26
        Me.CmdCheckAll.Text = "Check all"
        Me.CmdCheckAll.UseVisualStyleBackColor = False
        '
        'CmdUncheckAll
        '
        Me.CmdUncheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdUncheckAll.Location = New System.Drawing.Point(124, 13)
        Me.CmdUncheckAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdUncheckAll.Name = "CmdUncheckAll"
        Me.CmdUncheckAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdUncheckAll.TabIndex = 25
        Me.CmdUncheckAll.Text = "Uncheck all"
        Me.CmdUncheckAll.UseVisualStyleBackColor = False
        '
        'CmdReindex
        '
        Me.CmdReindex.BackColor = System.Drawing.SystemColors.Control
        Me.CmdReindex.Location = New System.Drawing.Point(16, 13)
        Me.CmdReindex.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdReindex.Name = "CmdReindex"
        Me.CmdReindex.Size = New System.Drawing.Size(100, 25)
        Me.CmdReindex.TabIndex = 24
        Me.CmdReindex.Text = "Reindex"
        Me.CmdReindex.UseVisualStyleBackColor = False
        '
        'CmdSharedFileExecute
        '
        Me.CmdSharedFileExecute.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSharedFileExecute.Location = New System.Drawing.Point(418, 182)
        Me.CmdSharedFileExecute.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdSharedFileExecute.Name = "CmdSharedFileExecute"
        Me.CmdSharedFileExecute.Size = New System.Drawing.Size(100, 25)
        Me.CmdSharedFileExecute.TabIndex = 33
        Me.CmdSharedFileExecute.Text = "Execute"
        Me.CmdSharedFileExecute.UseVisualStyleBackColor = False
        '
        'CmdPublishMyDecks
        '
        Me.CmdPublishMyDecks.BackColor = System.Drawing.SystemColors.Control
        Me.CmdPublishMyDecks.Location = New System.Drawing.Point(16, 182)
        Me.CmdPublishMyDecks.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdPublishMyDecks.Name = "CmdPublishMyDecks"
        Me.CmdPublishMyDecks.Size = New System.Drawing.Size(128, 25)
        Me.CmdPublishMyDecks.TabIndex = 32
        Me.CmdPublishMyDecks.Text = "Publish my decks"
        Me.CmdPublishMyDecks.UseVisualStyleBackColor = False
        '
        'CmdOpenSharedfilesFolder
        '
        Me.CmdOpenSharedfilesFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenSharedfilesFolder.Location = New System.Drawing.Point(152, 182)
        Me.CmdOpenSharedfilesFolder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdOpenSharedfilesFolder.Name = "CmdOpenSharedfilesFolder"
        Me.CmdOpenSharedfilesFolder.Size = New System.Drawing.Size(120, 25)
        Me.CmdOpenSharedfilesFolder.TabIndex = 30
        Me.CmdOpenSharedfilesFolder.Text = "Shared Folder"
        Me.CmdOpenSharedfilesFolder.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Ivory
        Me.StatusStrip1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.TSSharedDecksCount, Me.ToolStripStatusLabel2, Me.TSMaxDecksToShare, Me.ToolStripStatusLabel3, Me.TSMaxDeckFileSize})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 279)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(794, 23)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 34
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(170, 18)
        Me.ToolStripStatusLabel1.Text = "Total Decks shared:"
        '
        'TSSharedDecksCount
        '
        Me.TSSharedDecksCount.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSSharedDecksCount.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSSharedDecksCount.Name = "TSSharedDecksCount"
        Me.TSSharedDecksCount.Size = New System.Drawing.Size(19, 18)
        Me.TSSharedDecksCount.Text = "0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(169, 18)
        Me.ToolStripStatusLabel2.Text = "Max Decks allowed:"
        '
        'TSMaxDecksToShare
        '
        Me.TSMaxDecksToShare.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMaxDecksToShare.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSMaxDecksToShare.Name = "TSMaxDecksToShare"
        Me.TSMaxDecksToShare.Size = New System.Drawing.Size(19, 18)
        Me.TSMaxDecksToShare.Text = "0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(122, 18)
        Me.ToolStripStatusLabel3.Text = "Max File-Size:"
        '
        'TSMaxDeckFileSize
        '
        Me.TSMaxDeckFileSize.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMaxDeckFileSize.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSMaxDeckFileSize.Name = "TSMaxDeckFileSize"
        Me.TSMaxDeckFileSize.Size = New System.Drawing.Size(19, 18)
        Me.TSMaxDeckFileSize.Text = "0"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Zipped Tarot Deck files *.zip|*.zip"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.Title = "Import .zipped Tarot Decks  into shared folder"
        '
        'CmdOpenDownloadsFolder
        '
        Me.CmdOpenDownloadsFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenDownloadsFolder.Location = New System.Drawing.Point(280, 182)
        Me.CmdOpenDownloadsFolder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdOpenDownloadsFolder.Name = "CmdOpenDownloadsFolder"
        Me.CmdOpenDownloadsFolder.Size = New System.Drawing.Size(130, 25)
        Me.CmdOpenDownloadsFolder.TabIndex = 35
        Me.CmdOpenDownloadsFolder.Text = "Downloads Folder"
        Me.CmdOpenDownloadsFolder.UseVisualStyleBackColor = False
        '
        'CmdMyDownloads
        '
        Me.CmdMyDownloads.BackColor = System.Drawing.SystemColors.Control
        Me.CmdMyDownloads.Location = New System.Drawing.Point(16, 213)
        Me.CmdMyDownloads.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdMyDownloads.Name = "CmdMyDownloads"
        Me.CmdMyDownloads.Size = New System.Drawing.Size(128, 25)
        Me.CmdMyDownloads.TabIndex = 36
        Me.CmdMyDownloads.Text = "My Downloads"
        Me.CmdMyDownloads.UseVisualStyleBackColor = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.CmdClose.Location = New System.Drawing.Point(526, 182)
        Me.CmdClose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(100, 25)
        Me.CmdClose.TabIndex = 49
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdUnshareFiles
        '
        Me.CmdUnshareFiles.BackColor = System.Drawing.SystemColors.Control
        Me.CmdUnshareFiles.Location = New System.Drawing.Point(152, 213)
        Me.CmdUnshareFiles.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdUnshareFiles.Name = "CmdUnshareFiles"
        Me.CmdUnshareFiles.Size = New System.Drawing.Size(100, 25)
        Me.CmdUnshareFiles.TabIndex = 50
        Me.CmdUnshareFiles.Text = "Do not share"
        Me.CmdUnshareFiles.UseVisualStyleBackColor = False
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Export file(s) to:"
        '
        'CmdFilesExport
        '
        Me.CmdFilesExport.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFilesExport.Location = New System.Drawing.Point(260, 213)
        Me.CmdFilesExport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmdFilesExport.Name = "CmdFilesExport"
        Me.CmdFilesExport.Size = New System.Drawing.Size(100, 25)
        Me.CmdFilesExport.TabIndex = 51
        Me.CmdFilesExport.Text = "Export files..."
        Me.CmdFilesExport.UseVisualStyleBackColor = False
        '
        'FrmP2PSharedDecks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(794, 302)
        Me.Controls.Add(Me.CmdFilesExport)
        Me.Controls.Add(Me.CmdUnshareFiles)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdMyDownloads)
        Me.Controls.Add(Me.CmdOpenDownloadsFolder)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CmdImportDecks)
        Me.Controls.Add(Me.CmdDeleteAll)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.LVSharedDecks)
        Me.Controls.Add(Me.CmdCheckAll)
        Me.Controls.Add(Me.CmdUncheckAll)
        Me.Controls.Add(Me.CmdReindex)
        Me.Controls.Add(Me.CmdSharedFileExecute)
        Me.Controls.Add(Me.CmdPublishMyDecks)
        Me.Controls.Add(Me.CmdOpenSharedfilesFolder)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmP2PSharedDecks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Your shared Tarot Decks"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdImportDecks As System.Windows.Forms.Button
    Friend WithEvents CmdDeleteAll As System.Windows.Forms.Button
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents LVSharedDecks As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdCheckAll As System.Windows.Forms.Button
    Friend WithEvents CmdUncheckAll As System.Windows.Forms.Button
    Friend WithEvents CmdReindex As System.Windows.Forms.Button
    Friend WithEvents CmdSharedFileExecute As System.Windows.Forms.Button
    Friend WithEvents CmdPublishMyDecks As System.Windows.Forms.Button
    Friend WithEvents CmdOpenSharedfilesFolder As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSharedDecksCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CmdOpenDownloadsFolder As System.Windows.Forms.Button
    Friend WithEvents CmdMyDownloads As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdUnshareFiles As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CmdFilesExport As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMaxDecksToShare As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMaxDeckFileSize As System.Windows.Forms.ToolStripStatusLabel
End Class
