<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBMain
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSButtonNewDatabase = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonOpenDatabase = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonShuffleEditor = New System.Windows.Forms.ToolStripButton()
        Me.TSButtonOracleAnswersEditor = New System.Windows.Forms.ToolStripButton()
        Me.LabelActiveDatabase = New System.Windows.Forms.Label()
        Me.SaveFileDatabase = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDatabase = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSButtonNewDatabase, Me.TSButtonOpenDatabase, Me.TSButtonShuffleEditor, Me.TSButtonOracleAnswersEditor})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'TSButtonNewDatabase
        '
        Me.TSButtonNewDatabase.Image = My.Resources.Resources.newdatabase
        Me.TSButtonNewDatabase.Name = "TSButtonNewDatabase"
        Me.TSButtonNewDatabase.Text = "New database"
        '
        'TSButtonOpenDatabase
        '
        Me.TSButtonOpenDatabase.Image = My.Resources.Resources.opendb
        Me.TSButtonOpenDatabase.Name = "TSButtonOpenDatabase"
        Me.TSButtonOpenDatabase.Text = "Open database"
        '
        'TSButtonShuffleEditor
        '
        Me.TSButtonShuffleEditor.Image = My.Resources.Resources.kedit
        Me.TSButtonShuffleEditor.Name = "TSButtonShuffleEditor"
        Me.TSButtonShuffleEditor.Text = "Shuffle readings"
        '
        'TSButtonOracleAnswersEditor
        '
        Me.TSButtonOracleAnswersEditor.Image = My.Resources.Resources.kedit
        Me.TSButtonOracleAnswersEditor.Name = "TSButtonOracleAnswersEditor"
        Me.TSButtonOracleAnswersEditor.Text = "Oracle answers"
        '
        'LabelActiveDatabase
        '
        Me.LabelActiveDatabase.Location = New System.Drawing.Point(12, 40)
        Me.LabelActiveDatabase.Name = "LabelActiveDatabase"
        Me.LabelActiveDatabase.Size = New System.Drawing.Size(616, 40)
        Me.LabelActiveDatabase.TabIndex = 1
        Me.LabelActiveDatabase.Text = "No active database: create a new one or open one."
        '
        'SaveFileDatabase, OpenFileDatabase
        '
        Me.SaveFileDatabase.DefaultExt = "mdb"
        Me.SaveFileDatabase.Filter = "Tarot database (*.mdb)|*.mdb"
        Me.OpenFileDatabase.DefaultExt = "mdb"
        Me.OpenFileDatabase.Filter = "Tarot database (*.mdb)|*.mdb"
        '
        'FrmDBMain
        '
        Me.ClientSize = New System.Drawing.Size(640, 95)
        Me.Controls.Add(Me.LabelActiveDatabase)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.Name = "FrmDBMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quarodor Tarot Database Editor"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSButtonNewDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonOpenDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonShuffleEditor As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSButtonOracleAnswersEditor As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelActiveDatabase As System.Windows.Forms.Label
    Friend WithEvents SaveFileDatabase As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDatabase As System.Windows.Forms.OpenFileDialog
End Class
