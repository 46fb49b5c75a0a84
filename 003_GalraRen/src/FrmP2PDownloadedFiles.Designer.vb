<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmP2PDownloadedFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmP2PDownloadedFiles))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSOfflineDecksCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSMaxDeckFileSize = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.CmdDeleteAll = New System.Windows.Forms.Button()
        Me.CmdDelete = New System.Windows.Forms.Button()
        Me.CmdCheckAll = New System.Windows.Forms.Button()
        Me.LVDownloadedDecks = New System.Windows.Forms.ListView()
        Me.ColumnHeader0 = New System.Windows.Forms.ColumnHeader()
        Me.CmdUncheckAll = New System.Windows.Forms.Button()
        Me.CmdReindex = New System.Windows.Forms.Button()
        Me.CmdDownloadedFileExecute = New System.Windows.Forms.Button()
        Me.CmdShareCheckedFiles = New System.Windows.Forms.Button()
        Me.CmdOpenDownloadedfilesFolder = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdFilesExport = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CmdMySharedDecks = New System.Windows.Forms.Button()
        Me.CmdInstallCheckedDecks = New System.Windows.Forms.Button()
        Me.CmdOpenSharedFilesFolder = New System.Windows.Forms.Button()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSMaxDecks = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Ivory
        Me.StatusStrip1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.TSOfflineDecksCount, Me.ToolStripStatusLabel3, Me.TSMaxDecks, Me.ToolStripStatusLabel2, Me.TSMaxDeckFileSize})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 279)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(794, 23)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 46
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(160, 18)
        Me.ToolStripStatusLabel1.Text = "Total Decks found:"
        '
        'TSOfflineDecksCount
        '
        Me.TSOfflineDecksCount.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSOfflineDecksCount.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSOfflineDecksCount.Name = "TSOfflineDecksCount"
        Me.TSOfflineDecksCount.Size = New System.Drawing.Size(19, 18)
        Me.TSOfflineDecksCount.Text = "0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(213, 18)
        Me.ToolStripStatusLabel2.Text = "Maximum Deck File-Size:"
        '
        'TSMaxDeckFileSize
        '
        Me.TSMaxDeckFileSize.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMaxDeckFileSize.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSMaxDeckFileSize.Name = "TSMaxDeckFileSize"
        Me.TSMaxDeckFileSize.Size = New System.Drawing.Size(19, 18)
        Me.TSMaxDeckFileSize.Text = "0"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Size"
        Me.ColumnHeader1.Width = 191
        '
        'CmdDeleteAll
        '
        Me.CmdDeleteAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDeleteAll.Location = New System.Drawing.Point(461, 8)
        Me.CmdDeleteAll.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdDeleteAll.Name = "CmdDeleteAll"
        Me.CmdDeleteAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdDeleteAll.TabIndex = 40
        Me.CmdDeleteAll.Text = "Delete all"
        Me.CmdDeleteAll.UseVisualStyleBackColor = False
        '
        'CmdDelete
        '
        Me.CmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDelete.Location = New System.Drawing.Point(351, 8)
        Me.CmdDelete.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(100, 25)
        Me.CmdDelete.TabIndex = 39
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.UseVisualStyleBackColor = False
        '
        'CmdCheckAll
        '
        Me.CmdCheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdCheckAll.Location = New System.Drawing.Point(241, 8)
        Me.CmdCheckAll.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdCheckAll.Name = "CmdCheckAll"
        Me.CmdCheckAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdCheckAll.TabIndex = 38
        Me.CmdCheckAll.Text = "Check all"
        Me.CmdCheckAll.UseVisualStyleBackColor = False
        '
        'LVDownloadedDecks
        '
        Me.LVDownloadedDecks.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LVDownloadedDecks.CheckBoxes = True
        Me.LVDownloadedDecks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader0, Me.ColumnHeader1})
        Me.LVDownloadedDecks.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LVDownloadedDecks.FullRowSelect = True
        Me.LVDownloadedDecks.GridLines = True
        Me.LVDownloadedDecks.Location = New System.Drawing.Point(14, 41)
        Me.LVDownloadedDecks.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.LVDownloadedDecks.Name = "LVDownloadedDecks"
        Me.LVDownloadedDecks.Size = New System.Drawing.Size(715, 132)
        Me.LVDownloadedDecks.TabIndex = 35
        Me.LVDownloadedDecks.UseCompatibleStateImageBehavior = False
        Me.LVDownloadedDecks.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader0
        '
        Me.ColumnHeader0.Text = "Downloaded Deck filename"
        Me.ColumnHeader0.Width = 410
        '
        'CmdUncheckAll
        '
        Me.CmdUncheckAll.BackColor = System.Drawing.SystemColors.Control
        Me.CmdUncheckAll.Location = New System.Drawing.Point(131, 8)
        Me.CmdUncheckAll.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdUncheckAll.Name = "CmdUncheckAll"
        Me.CmdUncheckAll.Size = New System.Drawing.Size(100, 25)
        Me.CmdUncheckAll.TabIndex = 37
        Me.CmdUncheckAll.Text = "Uncheck all"
        Me.CmdUncheckAll.UseVisualStyleBackColor = False
        '
        'CmdReindex
        '
        Me.CmdReindex.BackColor = System.Drawing.SystemColors.Control
        Me.CmdReindex.Location = New System.Drawing.Point(21, 8)
        Me.CmdReindex.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdReindex.Name = "CmdReindex"
        Me.CmdReindex.Size = New System.Drawing.Size(100, 25)
        Me.CmdReindex.TabIndex = 36
        Me.CmdReindex.Text = "Reindex"
        Me.CmdReindex.UseVisualStyleBackColor = False
        '
        'CmdDownloadedFileExecute
        '
        Me.CmdDownloadedFileExecute.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDownloadedFileExecute.Location = New System.Drawing.Point(592, 179)
        Me.CmdDownloadedFileExecute.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdDownloadedFileExecute.Name = "CmdDownloadedFileExecute"
        Me.CmdDownloadedFileExecute.Size = New System.Drawing.Size(100, 25)
        Me.CmdDownloadedFileExecute.TabIndex = 45
        Me.CmdDownloadedFileExecute.Text = "Execute"
        Me.CmdDownloadedFileExecute.UseVisualStyleBackColor = False
        '
        'CmdShareCheckedFiles
        '
        Me.CmdShareCheckedFiles.BackColor = System.Drawing.SystemColors.Control
        Me.CmdShareCheckedFiles.Location = New System.Drawing.Point(14, 179)
        Me.CmdShareCheckedFiles.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdShareCheckedFiles.Name = "CmdShareCheckedFiles"
        Me.CmdShareCheckedFiles.Size = New System.Drawing.Size(150, 25)
        Me.CmdShareCheckedFiles.TabIndex = 43
        Me.CmdShareCheckedFiles.Text = "Share checked files"
        Me.CmdShareCheckedFiles.UseVisualStyleBackColor = False
        '
        'CmdOpenDownloadedfilesFolder
        '
        Me.CmdOpenDownloadedfilesFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenDownloadedfilesFolder.Location = New System.Drawing.Point(172, 179)
        Me.CmdOpenDownloadedfilesFolder.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdOpenDownloadedfilesFolder.Name = "CmdOpenDownloadedfilesFolder"
        Me.CmdOpenDownloadedfilesFolder.Size = New System.Drawing.Size(130, 25)
        Me.CmdOpenDownloadedfilesFolder.TabIndex = 42
        Me.CmdOpenDownloadedfilesFolder.Text = "Downloads Folder"
        Me.CmdOpenDownloadedfilesFolder.UseVisualStyleBackColor = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.CmdClose.Location = New System.Drawing.Point(184, 210)
        Me.CmdClose.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(100, 25)
        Me.CmdClose.TabIndex = 48
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdFilesExport
        '
        Me.CmdFilesExport.BackColor = System.Drawing.SystemColors.Control
        Me.CmdFilesExport.Location = New System.Drawing.Point(571, 8)
        Me.CmdFilesExport.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdFilesExport.Name = "CmdFilesExport"
        Me.CmdFilesExport.Size = New System.Drawing.Size(120, 25)
        Me.CmdFilesExport.TabIndex = 49
        Me.CmdFilesExport.Text = "Export files..."
        Me.CmdFilesExport.UseVisualStyleBackColor = False
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Export file(s) to:"
        '
        'CmdMySharedDecks
        '
        Me.CmdMySharedDecks.BackColor = System.Drawing.SystemColors.Control
        Me.CmdMySharedDecks.Location = New System.Drawing.Point(452, 179)
        Me.CmdMySharedDecks.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdMySharedDecks.Name = "CmdMySharedDecks"
        Me.CmdMySharedDecks.Size = New System.Drawing.Size(130, 25)
        Me.CmdMySharedDecks.TabIndex = 50
        Me.CmdMySharedDecks.Text = "My Shared Decks"
        Me.CmdMySharedDecks.UseVisualStyleBackColor = False
        '
        'CmdInstallCheckedDecks
        '
        Me.CmdInstallCheckedDecks.BackColor = System.Drawing.SystemColors.Control
        Me.CmdInstallCheckedDecks.Location = New System.Drawing.Point(14, 210)
        Me.CmdInstallCheckedDecks.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdInstallCheckedDecks.Name = "CmdInstallCheckedDecks"
        Me.CmdInstallCheckedDecks.Size = New System.Drawing.Size(160, 25)
        Me.CmdInstallCheckedDecks.TabIndex = 51
        Me.CmdInstallCheckedDecks.Text = "Install checked Decks"
        Me.CmdInstallCheckedDecks.UseVisualStyleBackColor = False
        '
        'CmdOpenSharedFilesFolder
        '
        Me.CmdOpenSharedFilesFolder.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOpenSharedFilesFolder.Location = New System.Drawing.Point(312, 179)
        Me.CmdOpenSharedFilesFolder.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CmdOpenSharedFilesFolder.Name = "CmdOpenSharedFilesFolder"
        Me.CmdOpenSharedFilesFolder.Size = New System.Drawing.Size(130, 25)
        Me.CmdOpenSharedFilesFolder.TabIndex = 52
        Me.CmdOpenSharedFilesFolder.Text = "Shared Folder"
        Me.CmdOpenSharedFilesFolder.UseVisualStyleBackColor = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(169, 18)
        Me.ToolStripStatusLabel3.Text = "Max Decks allowed:"
        '
        'TSMaxDecks
        '
        Me.TSMaxDecks.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMaxDecks.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSMaxDecks.Name = "TSMaxDecks"
        Me.TSMaxDecks.Size = New System.Drawing.Size(19, 18)
        Me.TSMaxDecks.Text = "0"
        '
        'FrmP2PDownloadedFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(794, 302)
        Me.Controls.Add(Me.CmdOpenSharedFilesFolder)
        Me.Controls.Add(Me.CmdInstallCheckedDecks)
        Me.Controls.Add(Me.CmdMySharedDecks)
        Me.Controls.Add(Me.CmdFilesExport)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CmdDeleteAll)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.CmdCheckAll)
        Me.Controls.Add(Me.LVDownloadedDecks)
        Me.Controls.Add(Me.CmdUncheckAll)
        Me.Controls.Add(Me.CmdReindex)
        Me.Controls.Add(Me.CmdDownloadedFileExecute)
        Me.Controls.Add(Me.CmdShareCheckedFiles)
        Me.Controls.Add(Me.CmdOpenDownloadedfilesFolder)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmP2PDownloadedFiles"
        Me.Text = "The files you have successfully downloaded"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSOfflineDecksCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdDeleteAll As System.Windows.Forms.Button
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents CmdCheckAll As System.Windows.Forms.Button
    Friend WithEvents LVDownloadedDecks As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdUncheckAll As System.Windows.Forms.Button
    Friend WithEvents CmdReindex As System.Windows.Forms.Button
    Friend WithEvents CmdDownloadedFileExecute As System.Windows.Forms.Button
    Friend WithEvents CmdShareCheckedFiles As System.Windows.Forms.Button
    Friend WithEvents CmdOpenDownloadedfilesFolder As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdFilesExport As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CmdMySharedDecks As System.Windows.Forms.Button
    Friend WithEvents CmdInstallCheckedDecks As System.Windows.Forms.Button
    Friend WithEvents CmdOpenSharedFilesFolder As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMaxDeckFileSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMaxDecks As System.Windows.Forms.ToolStripStatusLabel
End Class
