<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNavigate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OutlookBarButton17 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNavigate))
        Dim OutlookBarButton18 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton19 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton20 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton21 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton22 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton23 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton24 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton25 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton26 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton27 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton28 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton29 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton30 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton31 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Dim OutlookBarButton32 As GalraRen.OutlookBarButton = New GalraRen.OutlookBarButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.OutlookBar1 = New GalraRen.OutlookBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.power_off___copy_1
        Me.Button1.Location = New System.Drawing.Point(101, 158)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.AutoSize = True
        Me.Button2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.power_off___copy_1
        Me.Button2.Location = New System.Drawing.Point(101, 188)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 22)
        Me.Button2.TabIndex = 9
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.AutoSize = True
        Me.Button5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = My.Resources.Resources.power_off___copy_1
        Me.Button5.Location = New System.Drawing.Point(101, 279)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(22, 22)
        Me.Button5.TabIndex = 13
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.AutoSize = True
        Me.Button6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Image = My.Resources.Resources.power_off___copy_1
        Me.Button6.Location = New System.Drawing.Point(101, 338)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 14
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = My.Resources.Resources.power_off___copy_1
        Me.Button3.Location = New System.Drawing.Point(101, 219)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 22)
        Me.Button3.TabIndex = 10
        Me.Button3.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = My.Resources.Resources.spinjewelstar
        Me.PictureBox1.Location = New System.Drawing.Point(0, 72)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(67, 67)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.LavenderBlush
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.DimGray
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(124, 66)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.Text = "Username"
        '
        'Button4
        '
        Me.Button4.AutoSize = True
        Me.Button4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = My.Resources.Resources.power_off___copy_1
        Me.Button4.Location = New System.Drawing.Point(101, 308)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 22)
        Me.Button4.TabIndex = 17
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.AutoSize = True
        Me.Button7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = My.Resources.Resources.power_off___copy_1
        Me.Button7.Location = New System.Drawing.Point(101, 399)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(22, 22)
        Me.Button7.TabIndex = 18
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.AutoSize = True
        Me.Button8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Image = My.Resources.Resources.power_off___copy_1
        Me.Button8.Location = New System.Drawing.Point(101, 429)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 22)
        Me.Button8.TabIndex = 19
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.AutoSize = True
        Me.Button9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Image = My.Resources.Resources.power_off___copy_1
        Me.Button9.Location = New System.Drawing.Point(101, 458)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(22, 22)
        Me.Button9.TabIndex = 20
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.AutoSize = True
        Me.Button10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Image = My.Resources.Resources.power_off___copy_1
        Me.Button10.Location = New System.Drawing.Point(102, 486)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 22)
        Me.Button10.TabIndex = 21
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.AutoSize = True
        Me.Button11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Image = My.Resources.Resources.power_off___copy_1
        Me.Button11.Location = New System.Drawing.Point(101, 516)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(22, 22)
        Me.Button11.TabIndex = 22
        Me.Button11.UseVisualStyleBackColor = True
        '
        'OutlookBar1
        '
        Me.OutlookBar1.BackColor = System.Drawing.Color.SkyBlue
        Me.OutlookBar1.ButtonColorHoveringBottom = System.Drawing.Color.Crimson
        Me.OutlookBar1.ButtonColorHoveringTop = System.Drawing.Color.HotPink
        Me.OutlookBar1.ButtonColorPassiveBottom = System.Drawing.Color.Gold
        Me.OutlookBar1.ButtonColorPassiveTop = System.Drawing.Color.Wheat
        Me.OutlookBar1.ButtonColorSelectedAndHoveringBottom = System.Drawing.Color.Empty
        Me.OutlookBar1.ButtonColorSelectedAndHoveringTop = System.Drawing.Color.Empty
        Me.OutlookBar1.ButtonColorSelectedBottom = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OutlookBar1.ButtonColorSelectedTop = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OutlookBar1.ButtonHeight = 30
        OutlookBarButton17.Image = CType(resources.GetObject("OutlookBarButton17.Image"), System.Drawing.Icon)
        OutlookBarButton17.Text = "Spread"
        OutlookBarButton18.Image = CType(resources.GetObject("OutlookBarButton18.Image"), System.Drawing.Icon)
        OutlookBarButton18.Text = "Shuffle"
        OutlookBarButton19.Image = CType(resources.GetObject("OutlookBarButton19.Image"), System.Drawing.Icon)
        OutlookBarButton19.Text = "Prayers"
        OutlookBarButton20.Image = CType(resources.GetObject("OutlookBarButton20.Image"), System.Drawing.Icon)
        OutlookBarButton20.Text = "Settings"
        OutlookBarButton21.Image = CType(resources.GetObject("OutlookBarButton21.Image"), System.Drawing.Icon)
        OutlookBarButton21.Text = "Oracle"
        OutlookBarButton22.Image = CType(resources.GetObject("OutlookBarButton22.Image"), System.Drawing.Icon)
        OutlookBarButton22.Text = "Morning"
        OutlookBarButton23.Image = CType(resources.GetObject("OutlookBarButton23.Image"), System.Drawing.Icon)
        OutlookBarButton23.Text = "Reader"
        OutlookBarButton24.Image = CType(resources.GetObject("OutlookBarButton24.Image"), System.Drawing.Icon)
        OutlookBarButton24.Text = "History"
        OutlookBarButton25.Image = CType(resources.GetObject("OutlookBarButton25.Image"), System.Drawing.Icon)
        OutlookBarButton25.Text = "Email"
        OutlookBarButton26.Image = CType(resources.GetObject("OutlookBarButton26.Image"), System.Drawing.Icon)
        OutlookBarButton26.Text = "Update"
        OutlookBarButton27.Image = CType(resources.GetObject("OutlookBarButton27.Image"), System.Drawing.Icon)
        OutlookBarButton27.Text = "Laws"
        OutlookBarButton28.Image = CType(resources.GetObject("OutlookBarButton28.Image"), System.Drawing.Icon)
        OutlookBarButton28.Text = "All Cards"
        OutlookBarButton29.Image = CType(resources.GetObject("OutlookBarButton29.Image"), System.Drawing.Icon)
        OutlookBarButton29.Text = "P2P Net."
        OutlookBarButton30.Image = CType(resources.GetObject("OutlookBarButton30.Image"), System.Drawing.Icon)
        OutlookBarButton30.Text = "CustomDB"
        OutlookBarButton31.Image = CType(resources.GetObject("OutlookBarButton31.Image"), System.Drawing.Icon)
        OutlookBarButton31.Text = "Help"
        OutlookBarButton32.Image = CType(resources.GetObject("OutlookBarButton32.Image"), System.Drawing.Icon)
        OutlookBarButton32.Text = "Exit"
        Me.OutlookBar1.Buttons.Add(OutlookBarButton17)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton18)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton19)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton20)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton21)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton22)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton23)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton24)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton25)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton26)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton27)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton28)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton29)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton30)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton31)
        Me.OutlookBar1.Buttons.Add(OutlookBarButton32)
        Me.OutlookBar1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OutlookBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutlookBar1.ForeColor = System.Drawing.Color.Maroon
        Me.OutlookBar1.ForeColorSelected = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OutlookBar1.Location = New System.Drawing.Point(0, 145)
        Me.OutlookBar1.MinimumSize = New System.Drawing.Size(16, 38)
        Me.OutlookBar1.Name = "OutlookBar1"
        Me.OutlookBar1.OutlookBarLineColor = System.Drawing.Color.Orange
        Me.OutlookBar1.Renderer = GalraRen.Renderer.Custom
        Me.OutlookBar1.Size = New System.Drawing.Size(102, 518)
        Me.OutlookBar1.TabIndex = 8
        Me.OutlookBar1.Text = "OutlookBar1"
        '
        'FrmNavigate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gold
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(124, 676)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.OutlookBar1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNavigate"
        Me.Text = "Quarodor"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OutlookBar1 As GalraRen.OutlookBar
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
End Class
