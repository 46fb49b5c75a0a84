<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmP2PExchange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmP2PExchange))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSStatusNetworkIcon = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSNetworkStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSUsersOnlineCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSDecksSharedCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSMySharedDecks = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CmdDownloadedFiles = New System.Windows.Forms.Button()
        Me.CmbServerAddr = New System.Windows.Forms.ComboBox()
        Me.CmdSharedDecks = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdSetRandomPort = New System.Windows.Forms.Button()
        Me.CmdSetThisPort = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtClientPort = New System.Windows.Forms.TextBox()
        Me.CmdSetServerAddr = New System.Windows.Forms.Button()
        Me.CmdSearchDeck = New System.Windows.Forms.Button()
        Me.TxtSearchKeyword = New System.Windows.Forms.TextBox()
        Me.CmdPrevSet = New System.Windows.Forms.Button()
        Me.CmdNextSet = New System.Windows.Forms.Button()
        Me.CmdSearch0 = New System.Windows.Forms.Button()
        Me.CmdSearch1 = New System.Windows.Forms.Button()
        Me.CmdSearch2 = New System.Windows.Forms.Button()
        Me.CmdSearch3 = New System.Windows.Forms.Button()
        Me.CmdSearch4 = New System.Windows.Forms.Button()
        Me.CmdSearch5 = New System.Windows.Forms.Button()
        Me.CmdSearch6 = New System.Windows.Forms.Button()
        Me.CmdSearch7 = New System.Windows.Forms.Button()
        Me.CmdSearch8 = New System.Windows.Forms.Button()
        Me.CmdSearch9 = New System.Windows.Forms.Button()
        Me.RTB_Logs = New System.Windows.Forms.RichTextBox()
        Me.LVSearchResults = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.CmdDownload = New System.Windows.Forms.Button()
        Me.CmdConnect = New System.Windows.Forms.Button()
        Me.CmdDownload2 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LVUploading = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSStatusNetworkIcon, Me.ToolStripStatusLabel1, Me.TSNetworkStatus, Me.ToolStripStatusLabel2, Me.TSUsersOnlineCount, Me.ToolStripStatusLabel3, Me.TSDecksSharedCount, Me.ToolStripStatusLabel4, Me.TSMySharedDecks})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 655)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(844, 37)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSStatusNetworkIcon
        '
        Me.TSStatusNetworkIcon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSStatusNetworkIcon.Image = Global.GalraRen.My.Resources.Resources.networkoffline
        Me.TSStatusNetworkIcon.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSStatusNetworkIcon.Name = "TSStatusNetworkIcon"
        Me.TSStatusNetworkIcon.Size = New System.Drawing.Size(32, 32)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(60, 32)
        Me.ToolStripStatusLabel1.Text = "Status:"
        '
        'TSNetworkStatus
        '
        Me.TSNetworkStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSNetworkStatus.ForeColor = System.Drawing.Color.SaddleBrown
        Me.TSNetworkStatus.Name = "TSNetworkStatus"
        Me.TSNetworkStatus.Size = New System.Drawing.Size(55, 32)
        Me.TSNetworkStatus.Text = "Offline"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(141, 32)
        Me.ToolStripStatusLabel2.Text = "Total users online:"
        '
        'TSUsersOnlineCount
        '
        Me.TSUsersOnlineCount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSUsersOnlineCount.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSUsersOnlineCount.Name = "TSUsersOnlineCount"
        Me.TSUsersOnlineCount.Size = New System.Drawing.Size(17, 32)
        Me.TSUsersOnlineCount.Text = "0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(198, 32)
        Me.ToolStripStatusLabel3.Text = "Total Decks shared online:"
        '
        'TSDecksSharedCount
        '
        Me.TSDecksSharedCount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSDecksSharedCount.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSDecksSharedCount.Name = "TSDecksSharedCount"
        Me.TSDecksSharedCount.Size = New System.Drawing.Size(17, 32)
        Me.TSDecksSharedCount.Text = "0"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(135, 32)
        Me.ToolStripStatusLabel4.Text = "My shared Decks:"
        '
        'TSMySharedDecks
        '
        Me.TSMySharedDecks.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TSMySharedDecks.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.TSMySharedDecks.Name = "TSMySharedDecks"
        Me.TSMySharedDecks.Size = New System.Drawing.Size(17, 32)
        Me.TSMySharedDecks.Text = "0"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PeachPuff
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CmdDownloadedFiles)
        Me.Panel1.Controls.Add(Me.CmbServerAddr)
        Me.Panel1.Controls.Add(Me.CmdSharedDecks)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.CmdSetRandomPort)
        Me.Panel1.Controls.Add(Me.CmdSetThisPort)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TxtClientPort)
        Me.Panel1.Controls.Add(Me.CmdSetServerAddr)
        Me.Panel1.Controls.Add(Me.CmdSearchDeck)
        Me.Panel1.Controls.Add(Me.TxtSearchKeyword)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(820, 137)
        Me.Panel1.TabIndex = 1
        '
        'CmdDownloadedFiles
        '
        Me.CmdDownloadedFiles.Location = New System.Drawing.Point(738, 85)
        Me.CmdDownloadedFiles.Name = "CmdDownloadedFiles"
        Me.CmdDownloadedFiles.Size = New System.Drawing.Size(75, 44)
        Me.CmdDownloadedFiles.TabIndex = 13
        Me.CmdDownloadedFiles.Text = "Offline files"
        Me.CmdDownloadedFiles.UseVisualStyleBackColor = True
        '
        'CmbServerAddr
        '
        Me.CmbServerAddr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CmbServerAddr.FormattingEnabled = True
        Me.CmbServerAddr.Location = New System.Drawing.Point(12, 90)
        Me.CmbServerAddr.Name = "CmbServerAddr"
        Me.CmbServerAddr.Size = New System.Drawing.Size(500, 21)
        Me.CmbServerAddr.TabIndex = 12
        '
        'CmdSharedDecks
        '
        Me.CmdSharedDecks.Location = New System.Drawing.Point(657, 85)
        Me.CmdSharedDecks.Name = "CmdSharedDecks"
        Me.CmdSharedDecks.Size = New System.Drawing.Size(75, 44)
        Me.CmdSharedDecks.TabIndex = 11
        Me.CmdSharedDecks.Text = "Shared Decks"
        Me.CmdSharedDecks.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Configure Server Url Address below:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(285, 18)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Enter a Keyword below to search:"
        '
        'CmdSetRandomPort
        '
        Me.CmdSetRandomPort.Location = New System.Drawing.Point(738, 56)
        Me.CmdSetRandomPort.Name = "CmdSetRandomPort"
        Me.CmdSetRandomPort.Size = New System.Drawing.Size(75, 23)
        Me.CmdSetRandomPort.TabIndex = 8
        Me.CmdSetRandomPort.Text = "Random"
        Me.CmdSetRandomPort.UseVisualStyleBackColor = True
        '
        'CmdSetThisPort
        '
        Me.CmdSetThisPort.Location = New System.Drawing.Point(657, 56)
        Me.CmdSetThisPort.Name = "CmdSetThisPort"
        Me.CmdSetThisPort.Size = New System.Drawing.Size(75, 23)
        Me.CmdSetThisPort.TabIndex = 7
        Me.CmdSetThisPort.Text = "Set Port"
        Me.CmdSetThisPort.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(654, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Configure Port:"
        '
        'TxtClientPort
        '
        Me.TxtClientPort.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TxtClientPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtClientPort.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtClientPort.Location = New System.Drawing.Point(657, 27)
        Me.TxtClientPort.Name = "TxtClientPort"
        Me.TxtClientPort.Size = New System.Drawing.Size(155, 23)
        Me.TxtClientPort.TabIndex = 5
        '
        'CmdSetServerAddr
        '
        Me.CmdSetServerAddr.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSetServerAddr.Image = Global.GalraRen.My.Resources.Resources.configure
        Me.CmdSetServerAddr.Location = New System.Drawing.Point(518, 69)
        Me.CmdSetServerAddr.Name = "CmdSetServerAddr"
        Me.CmdSetServerAddr.Size = New System.Drawing.Size(130, 60)
        Me.CmdSetServerAddr.TabIndex = 4
        Me.CmdSetServerAddr.Text = "Set Server"
        Me.CmdSetServerAddr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSetServerAddr.UseVisualStyleBackColor = True
        '
        'CmdSearchDeck
        '
        Me.CmdSearchDeck.Enabled = False
        Me.CmdSearchDeck.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearchDeck.Image = Global.GalraRen.My.Resources.Resources.Application_Sherlock
        Me.CmdSearchDeck.Location = New System.Drawing.Point(518, 6)
        Me.CmdSearchDeck.Name = "CmdSearchDeck"
        Me.CmdSearchDeck.Size = New System.Drawing.Size(130, 60)
        Me.CmdSearchDeck.TabIndex = 2
        Me.CmdSearchDeck.Text = "Search"
        Me.CmdSearchDeck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSearchDeck.UseVisualStyleBackColor = True
        '
        'TxtSearchKeyword
        '
        Me.TxtSearchKeyword.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.TxtSearchKeyword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtSearchKeyword.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearchKeyword.Location = New System.Drawing.Point(12, 26)
        Me.TxtSearchKeyword.Name = "TxtSearchKeyword"
        Me.TxtSearchKeyword.Size = New System.Drawing.Size(500, 23)
        Me.TxtSearchKeyword.TabIndex = 2
        '
        'CmdPrevSet
        '
        Me.CmdPrevSet.Enabled = False
        Me.CmdPrevSet.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdPrevSet.Location = New System.Drawing.Point(13, 597)
        Me.CmdPrevSet.Name = "CmdPrevSet"
        Me.CmdPrevSet.Size = New System.Drawing.Size(100, 50)
        Me.CmdPrevSet.TabIndex = 10
        Me.CmdPrevSet.Text = "<<"
        Me.CmdPrevSet.UseVisualStyleBackColor = True
        '
        'CmdNextSet
        '
        Me.CmdNextSet.Enabled = False
        Me.CmdNextSet.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNextSet.Location = New System.Drawing.Point(733, 597)
        Me.CmdNextSet.Name = "CmdNextSet"
        Me.CmdNextSet.Size = New System.Drawing.Size(100, 50)
        Me.CmdNextSet.TabIndex = 11
        Me.CmdNextSet.Text = ">>"
        Me.CmdNextSet.UseVisualStyleBackColor = True
        '
        'CmdSearch0
        '
        Me.CmdSearch0.Enabled = False
        Me.CmdSearch0.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch0.Location = New System.Drawing.Point(119, 597)
        Me.CmdSearch0.Name = "CmdSearch0"
        Me.CmdSearch0.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch0.TabIndex = 12
        Me.CmdSearch0.Text = "0"
        Me.CmdSearch0.UseVisualStyleBackColor = True
        '
        'CmdSearch1
        '
        Me.CmdSearch1.Enabled = False
        Me.CmdSearch1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch1.Location = New System.Drawing.Point(175, 597)
        Me.CmdSearch1.Name = "CmdSearch1"
        Me.CmdSearch1.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch1.TabIndex = 13
        Me.CmdSearch1.Text = "1"
        Me.CmdSearch1.UseVisualStyleBackColor = True
        '
        'CmdSearch2
        '
        Me.CmdSearch2.Enabled = False
        Me.CmdSearch2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch2.Location = New System.Drawing.Point(231, 597)
        Me.CmdSearch2.Name = "CmdSearch2"
        Me.CmdSearch2.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch2.TabIndex = 14
        Me.CmdSearch2.Text = "2"
        Me.CmdSearch2.UseVisualStyleBackColor = True
        '
        'CmdSearch3
        '
        Me.CmdSearch3.Enabled = False
        Me.CmdSearch3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch3.Location = New System.Drawing.Point(287, 597)
        Me.CmdSearch3.Name = "CmdSearch3"
        Me.CmdSearch3.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch3.TabIndex = 15
        Me.CmdSearch3.Text = "3"
        Me.CmdSearch3.UseVisualStyleBackColor = True
        '
        'CmdSearch4
        '
        Me.CmdSearch4.Enabled = False
        Me.CmdSearch4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch4.Location = New System.Drawing.Point(343, 597)
        Me.CmdSearch4.Name = "CmdSearch4"
        Me.CmdSearch4.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch4.TabIndex = 16
        Me.CmdSearch4.Text = "4"
        Me.CmdSearch4.UseVisualStyleBackColor = True
        '
        'CmdSearch5
        '
        Me.CmdSearch5.Enabled = False
        Me.CmdSearch5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch5.Location = New System.Drawing.Point(453, 597)
        Me.CmdSearch5.Name = "CmdSearch5"
        Me.CmdSearch5.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch5.TabIndex = 17
        Me.CmdSearch5.Text = "5"
        Me.CmdSearch5.UseVisualStyleBackColor = True
        '
        'CmdSearch6
        '
        Me.CmdSearch6.Enabled = False
        Me.CmdSearch6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch6.Location = New System.Drawing.Point(509, 597)
        Me.CmdSearch6.Name = "CmdSearch6"
        Me.CmdSearch6.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch6.TabIndex = 18
        Me.CmdSearch6.Text = "6"
        Me.CmdSearch6.UseVisualStyleBackColor = True
        '
        'CmdSearch7
        '
        Me.CmdSearch7.Enabled = False
        Me.CmdSearch7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch7.Location = New System.Drawing.Point(565, 597)
        Me.CmdSearch7.Name = "CmdSearch7"
        Me.CmdSearch7.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch7.TabIndex = 19
        Me.CmdSearch7.Text = "7"
        Me.CmdSearch7.UseVisualStyleBackColor = True
        '
        'CmdSearch8
        '
        Me.CmdSearch8.Enabled = False
        Me.CmdSearch8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch8.Location = New System.Drawing.Point(621, 597)
        Me.CmdSearch8.Name = "CmdSearch8"
        Me.CmdSearch8.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch8.TabIndex = 20
        Me.CmdSearch8.Text = "8"
        Me.CmdSearch8.UseVisualStyleBackColor = True
        '
        'CmdSearch9
        '
        Me.CmdSearch9.Enabled = False
        Me.CmdSearch9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSearch9.Location = New System.Drawing.Point(677, 597)
        Me.CmdSearch9.Name = "CmdSearch9"
        Me.CmdSearch9.Size = New System.Drawing.Size(50, 50)
        Me.CmdSearch9.TabIndex = 21
        Me.CmdSearch9.Text = "9"
        Me.CmdSearch9.UseVisualStyleBackColor = True
        '
        'RTB_Logs
        '
        Me.RTB_Logs.BackColor = System.Drawing.Color.LemonChiffon
        Me.RTB_Logs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RTB_Logs.Location = New System.Drawing.Point(12, 260)
        Me.RTB_Logs.Name = "RTB_Logs"
        Me.RTB_Logs.ReadOnly = True
        Me.RTB_Logs.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RTB_Logs.Size = New System.Drawing.Size(820, 83)
        Me.RTB_Logs.TabIndex = 22
        Me.RTB_Logs.Text = ""
        '
        'LVSearchResults
        '
        Me.LVSearchResults.BackColor = System.Drawing.Color.Ivory
        Me.LVSearchResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.LVSearchResults.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LVSearchResults.FullRowSelect = True
        Me.LVSearchResults.GridLines = True
        Me.LVSearchResults.Location = New System.Drawing.Point(12, 349)
        Me.LVSearchResults.MultiSelect = False
        Me.LVSearchResults.Name = "LVSearchResults"
        Me.LVSearchResults.Size = New System.Drawing.Size(820, 242)
        Me.LVSearchResults.TabIndex = 23
        Me.LVSearchResults.UseCompatibleStateImageBehavior = False
        Me.LVSearchResults.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Filename"
        Me.ColumnHeader1.Width = 400
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "File GUID"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "(Bytes)"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "(Megabytes)"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Remote Peer UserName"
        Me.ColumnHeader5.Width = 200
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Remote Peer GUID"
        Me.ColumnHeader6.Width = 300
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Peer IP Address"
        Me.ColumnHeader7.Width = 200
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Peer LAN IP"
        Me.ColumnHeader8.Width = 200
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Peer Port"
        Me.ColumnHeader9.Width = 100
        '
        'CmdDownload
        '
        Me.CmdDownload.Enabled = False
        Me.CmdDownload.Image = Global.GalraRen.My.Resources.Resources.download
        Me.CmdDownload.Location = New System.Drawing.Point(399, 597)
        Me.CmdDownload.Name = "CmdDownload"
        Me.CmdDownload.Size = New System.Drawing.Size(48, 50)
        Me.CmdDownload.TabIndex = 24
        Me.CmdDownload.UseVisualStyleBackColor = True
        '
        'CmdConnect
        '
        Me.CmdConnect.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdConnect.Image = Global.GalraRen.My.Resources.Resources.server
        Me.CmdConnect.Location = New System.Drawing.Point(733, 155)
        Me.CmdConnect.Name = "CmdConnect"
        Me.CmdConnect.Size = New System.Drawing.Size(100, 80)
        Me.CmdConnect.TabIndex = 25
        Me.CmdConnect.Text = "Connect"
        Me.CmdConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdConnect.UseVisualStyleBackColor = True
        '
        'CmdDownload2
        '
        Me.CmdDownload2.Enabled = False
        Me.CmdDownload2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDownload2.Image = CType(resources.GetObject("CmdDownload2.Image"), System.Drawing.Image)
        Me.CmdDownload2.Location = New System.Drawing.Point(626, 155)
        Me.CmdDownload2.Name = "CmdDownload2"
        Me.CmdDownload2.Size = New System.Drawing.Size(100, 80)
        Me.CmdDownload2.TabIndex = 26
        Me.CmdDownload2.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = Global.GalraRen.My.Resources.Resources.yellow_star_animation1
        Me.PictureBox1.Location = New System.Drawing.Point(13, 160)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(71, 71)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'LVUploading
        '
        Me.LVUploading.BackColor = System.Drawing.Color.LightSteelBlue
        Me.LVUploading.CheckBoxes = True
        Me.LVUploading.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.LVUploading.FullRowSelect = True
        Me.LVUploading.GridLines = True
        Me.LVUploading.Location = New System.Drawing.Point(90, 155)
        Me.LVUploading.MultiSelect = False
        Me.LVUploading.Name = "LVUploading"
        Me.LVUploading.Size = New System.Drawing.Size(525, 99)
        Me.LVUploading.TabIndex = 28
        Me.LVUploading.UseCompatibleStateImageBehavior = False
        Me.LVUploading.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Uploading file (File Server)"
        Me.ColumnHeader10.Width = 250
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "% Complete"
        Me.ColumnHeader11.Width = 100
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Upload GUID"
        Me.ColumnHeader12.Width = 250
        '
        'FrmP2PExchange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.GalraRen.My.Resources.Resources.numerology_bg
        Me.ClientSize = New System.Drawing.Size(844, 692)
        Me.Controls.Add(Me.LVUploading)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CmdDownload2)
        Me.Controls.Add(Me.CmdConnect)
        Me.Controls.Add(Me.CmdDownload)
        Me.Controls.Add(Me.LVSearchResults)
        Me.Controls.Add(Me.RTB_Logs)
        Me.Controls.Add(Me.CmdSearch9)
        Me.Controls.Add(Me.CmdSearch8)
        Me.Controls.Add(Me.CmdSearch7)
        Me.Controls.Add(Me.CmdSearch6)
        Me.Controls.Add(Me.CmdSearch5)
        Me.Controls.Add(Me.CmdSearch4)
        Me.Controls.Add(Me.CmdSearch3)
        Me.Controls.Add(Me.CmdSearch2)
        Me.Controls.Add(Me.CmdSearch1)
        Me.Controls.Add(Me.CmdSearch0)
        Me.Controls.Add(Me.CmdNextSet)
        Me.Controls.Add(Me.CmdPrevSet)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmP2PExchange"
        Me.Text = "Quarodor Peer-to-Peer Deck Exchange lounge area"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSNetworkStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSUsersOnlineCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSDecksSharedCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtSearchKeyword As System.Windows.Forms.TextBox
    Friend WithEvents CmdSearchDeck As System.Windows.Forms.Button
    Friend WithEvents CmdSetServerAddr As System.Windows.Forms.Button
    Friend WithEvents CmdPrevSet As System.Windows.Forms.Button
    Friend WithEvents CmdNextSet As System.Windows.Forms.Button
    Friend WithEvents CmdSearch0 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch1 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch2 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch3 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch4 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch5 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch6 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch7 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch8 As System.Windows.Forms.Button
    Friend WithEvents CmdSearch9 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtClientPort As System.Windows.Forms.TextBox
    Friend WithEvents CmdSetRandomPort As System.Windows.Forms.Button
    Friend WithEvents CmdSetThisPort As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RTB_Logs As System.Windows.Forms.RichTextBox
    Friend WithEvents CmdSharedDecks As System.Windows.Forms.Button
    Friend WithEvents CmbServerAddr As System.Windows.Forms.ComboBox
    Friend WithEvents CmdDownloadedFiles As System.Windows.Forms.Button
    Friend WithEvents LVSearchResults As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdDownload As System.Windows.Forms.Button
    Friend WithEvents CmdConnect As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSMySharedDecks As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CmdDownload2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LVUploading As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TSStatusNetworkIcon As System.Windows.Forms.ToolStripStatusLabel
End Class
