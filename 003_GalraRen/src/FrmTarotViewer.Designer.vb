<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTarotViewer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTarotViewer))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewRandomDeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewSequentialDeckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArrangeCardsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpreadSizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowReadingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DailyCardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightCoral
        Me.MenuStrip1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeckToolStripMenuItem, Me.ReadingToolStripMenuItem, Me.DailyCardToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DeckToolStripMenuItem
        '
        Me.DeckToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewRandomDeckToolStripMenuItem, Me.NewSequentialDeckToolStripMenuItem, Me.ArrangeCardsToolStripMenuItem, Me.ClearTableToolStripMenuItem})
        Me.DeckToolStripMenuItem.Name = "DeckToolStripMenuItem"
        Me.DeckToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.DeckToolStripMenuItem.Text = "&Deck"
        '
        'NewRandomDeckToolStripMenuItem
        '
        Me.NewRandomDeckToolStripMenuItem.Name = "NewRandomDeckToolStripMenuItem"
        Me.NewRandomDeckToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.NewRandomDeckToolStripMenuItem.Text = "New &random deck"
        '
        'NewSequentialDeckToolStripMenuItem
        '
        Me.NewSequentialDeckToolStripMenuItem.Name = "NewSequentialDeckToolStripMenuItem"
        Me.NewSequentialDeckToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.NewSequentialDeckToolStripMenuItem.Text = "New &sequential deck"
        '
        'ArrangeCardsToolStripMenuItem
        '
        Me.ArrangeCardsToolStripMenuItem.Name = "ArrangeCardsToolStripMenuItem"
        Me.ArrangeCardsToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ArrangeCardsToolStripMenuItem.Text = "&Arrange the remaining cards"
        '
        'ClearTableToolStripMenuItem
        '
        Me.ClearTableToolStripMenuItem.Name = "ClearTableToolStripMenuItem"
        Me.ClearTableToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ClearTableToolStripMenuItem.Text = "&Clear the table"
        '
        'ReadingToolStripMenuItem
        '
        Me.ReadingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpreadSizeToolStripMenuItem, Me.AutoSelectToolStripMenuItem, Me.ShowReadingToolStripMenuItem})
        Me.ReadingToolStripMenuItem.Name = "ReadingToolStripMenuItem"
        Me.ReadingToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.ReadingToolStripMenuItem.Text = "&Reading"
        '
        'SpreadSizeToolStripMenuItem
        '
        Me.SpreadSizeToolStripMenuItem.Name = "SpreadSizeToolStripMenuItem"
        Me.SpreadSizeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.SpreadSizeToolStripMenuItem.Text = "Spread of &4 or 7 cards"
        '
        'AutoSelectToolStripMenuItem
        '
        Me.AutoSelectToolStripMenuItem.Name = "AutoSelectToolStripMenuItem"
        Me.AutoSelectToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.AutoSelectToolStripMenuItem.Text = "A&uto-select the spread"
        '
        'ShowReadingToolStripMenuItem
        '
        Me.ShowReadingToolStripMenuItem.Name = "ShowReadingToolStripMenuItem"
        Me.ShowReadingToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ShowReadingToolStripMenuItem.Text = "&Show the reading again"
        '
        'DailyCardToolStripMenuItem
        '
        Me.DailyCardToolStripMenuItem.Name = "DailyCardToolStripMenuItem"
        Me.DailyCardToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.DailyCardToolStripMenuItem.Text = "Daily &card"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Gold
        Me.StatusStrip1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 638)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.DarkGreen
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabel1.Text = "Total Cards Opened: 0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.DarkGreen
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabel2.Text = "Cards remaining: 0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.DarkGreen
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabel3.Text = "Total Selectable Cards: 0"
        '
        'FrmTarotViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGreen
        Me.ClientSize = New System.Drawing.Size(1024, 660)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FrmTarotViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tarot Spread"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewRandomDeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewSequentialDeckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeCardsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpreadSizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowReadingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailyCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
End Class
