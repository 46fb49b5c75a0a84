<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPleaseWait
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
        Me.components = New System.ComponentModel.Container
        Me.LabelPleaseWait = New System.Windows.Forms.Label
        Me.TimerCloseCheck = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'LabelPleaseWait
        '
        Me.LabelPleaseWait.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelPleaseWait.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPleaseWait.ForeColor = System.Drawing.Color.Maroon
        Me.LabelPleaseWait.Location = New System.Drawing.Point(0, 0)
        Me.LabelPleaseWait.Name = "LabelPleaseWait"
        Me.LabelPleaseWait.Size = New System.Drawing.Size(260, 70)
        Me.LabelPleaseWait.TabIndex = 0
        Me.LabelPleaseWait.Text = "Please wait..."
        Me.LabelPleaseWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerCloseCheck
        '
        Me.TimerCloseCheck.Interval = 200
        '
        'FrmPleaseWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gold
        Me.ClientSize = New System.Drawing.Size(260, 70)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelPleaseWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPleaseWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quarodor"
        Me.TopMost = True
        Me.UseWaitCursor = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
    Friend WithEvents TimerCloseCheck As System.Windows.Forms.Timer
End Class
