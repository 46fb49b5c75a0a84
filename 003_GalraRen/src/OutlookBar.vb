Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

' Vertical button bar used by FrmNavigate: rows ButtonHeight pixels tall, stacked from the top
' edge, each painted as a vertical gradient in the colour pair of its state.
Public Class OutlookBar
    Inherits Control

    ' Raised on every click on a button, also when it is already the selected one.
    Public Event ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    Private ReadOnly m_Buttons As OutlookBarButtonCollection
    Private m_Selected As OutlookBarButton
    Private m_Hovering As OutlookBarButton
    Private m_ButtonHeight As Integer = 30

    Public Sub New()
        m_Buttons = New OutlookBarButtonCollection(Me)
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        DoubleBuffered = True
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Buttons() As OutlookBarButtonCollection
        Get
            Return m_Buttons
        End Get
    End Property

    ' Last clicked button (Nothing before the first click).
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedButton() As OutlookBarButton
        Get
            Return m_Selected
        End Get
        Set(ByVal value As OutlookBarButton)
            m_Selected = value
            Invalidate()
        End Set
    End Property

    Public Property ButtonHeight() As Integer
        Get
            Return m_ButtonHeight
        End Get
        Set(ByVal value As Integer)
            m_ButtonHeight = Math.Max(1, value)
            Invalidate()
        End Set
    End Property

    ' Only stored: the bar always paints with its own colours.
    Public Property Renderer() As GalraRen.Renderer = GalraRen.Renderer.Custom

    ' Gradient colours per state (top -> bottom). Color.Empty means "not set": the state then
    ' uses the colours of a plainer state (see ButtonColors). Set them before the bar is shown.
    Public Property ButtonColorPassiveTop() As Color = Color.White
    Public Property ButtonColorPassiveBottom() As Color = Color.LightSteelBlue
    Public Property ButtonColorHoveringTop() As Color = Color.LightYellow
    Public Property ButtonColorHoveringBottom() As Color = Color.Orange
    Public Property ButtonColorSelectedTop() As Color = Color.Orange
    Public Property ButtonColorSelectedBottom() As Color = Color.DarkOrange
    Public Property ButtonColorSelectedAndHoveringTop() As Color = Color.Empty
    Public Property ButtonColorSelectedAndHoveringBottom() As Color = Color.Empty
    ' Caption colour of the selected button (Empty: ForeColor) and of the lines between buttons.
    Public Property ForeColorSelected() As Color = Color.Empty
    Public Property OutlookBarLineColor() As Color = Color.SteelBlue

    ' First colour that is not Empty; SystemColors.Control if all are Empty.
    Private Shared Function FirstSet(ByVal ParamArray colors() As Color) As Color
        For Each c As Color In colors
            If Not c.IsEmpty Then Return c
        Next
        Return SystemColors.Control
    End Function

    ' Gradient pair for a button state; an Empty colour falls back to the next plainer state.
    Private Sub ButtonColors(ByVal btn As OutlookBarButton, ByRef topColor As Color, ByRef bottomColor As Color)
        Dim isSelected As Boolean = btn Is m_Selected
        Dim isHovering As Boolean = btn Is m_Hovering
        If isSelected AndAlso isHovering Then
            topColor = FirstSet(ButtonColorSelectedAndHoveringTop, ButtonColorSelectedTop, ButtonColorHoveringTop, ButtonColorPassiveTop)
            bottomColor = FirstSet(ButtonColorSelectedAndHoveringBottom, ButtonColorSelectedBottom, ButtonColorHoveringBottom, ButtonColorPassiveBottom)
        ElseIf isSelected Then
            topColor = FirstSet(ButtonColorSelectedTop, ButtonColorPassiveTop)
            bottomColor = FirstSet(ButtonColorSelectedBottom, ButtonColorPassiveBottom)
        ElseIf isHovering Then
            topColor = FirstSet(ButtonColorHoveringTop, ButtonColorPassiveTop)
            bottomColor = FirstSet(ButtonColorHoveringBottom, ButtonColorPassiveBottom)
        Else
            topColor = FirstSet(ButtonColorPassiveTop)
            bottomColor = FirstSet(ButtonColorPassiveBottom)
        End If
    End Sub

    ' Button under a point of the control, or Nothing.
    Private Function ButtonAt(ByVal pt As Point) As OutlookBarButton
        If pt.X < 0 OrElse pt.X >= Width OrElse pt.Y < 0 Then Return Nothing
        Dim index As Integer = pt.Y \ m_ButtonHeight
        If index >= m_Buttons.Count Then Return Nothing
        Return m_Buttons(index)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If Width <= 0 Then Exit Sub
        Dim g As Graphics = e.Graphics
        For i As Integer = 0 To m_Buttons.Count - 1
            Dim btn As OutlookBarButton = m_Buttons(i)
            Dim r As New Rectangle(0, i * m_ButtonHeight, Width, m_ButtonHeight)
            If r.Top >= Height Then Exit For
            Dim topColor, bottomColor As Color
            ButtonColors(btn, topColor, bottomColor)
            Using br As New LinearGradientBrush(r, topColor, bottomColor, LinearGradientMode.Vertical)
                g.FillRectangle(br, r)
            End Using
            ' line under each button, so one separates every pair
            Using p As New Pen(FirstSet(OutlookBarLineColor, ForeColor))
                g.DrawLine(p, r.Left, r.Bottom - 1, r.Right, r.Bottom - 1)
            End Using
            Dim textLeft As Integer = 4
            If btn.Image IsNot Nothing Then
                Dim iconSize As Integer = Math.Min(16, m_ButtonHeight - 2)
                g.DrawIcon(btn.Image, New Rectangle(4, r.Top + (m_ButtonHeight - iconSize) \ 2, iconSize, iconSize))
                textLeft = 4 + iconSize + 4
            End If
            Dim textColor As Color = ForeColor
            If btn Is m_Selected Then textColor = FirstSet(ForeColorSelected, ForeColor)
            If String.IsNullOrEmpty(btn.Text) Then Continue For
            TextRenderer.DrawText(g, btn.Text, Font, New Rectangle(textLeft, r.Top, Width - textLeft, m_ButtonHeight - 1), textColor, _
                TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        Next
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim btn As OutlookBarButton = ButtonAt(e.Location)
        If btn IsNot m_Hovering Then
            m_Hovering = btn
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        If m_Hovering IsNot Nothing Then
            m_Hovering = Nothing
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim btn As OutlookBarButton = ButtonAt(e.Location)
        If btn Is Nothing Then Exit Sub
        SelectedButton = btn
        ' Mono releases the capture only after the click handlers return, and on X11 it is a pointer
        ' grab: a program the handlers start and wait for (CustomDB) would take no mouse input.
        Capture = False
        RaiseEvent ButtonClicked(Me, EventArgs.Empty)
    End Sub

    ' Rows scale with the form (AutoScaleMode.Font), so the close buttons beside them stay in line.
    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        If (specified And BoundsSpecified.Height) <> 0 Then ButtonHeight = CInt(m_ButtonHeight * factor.Height)
    End Sub

    ' Repaints the bar when buttons are added or removed; forgets removed selected/hover buttons.
    Public Class OutlookBarButtonCollection
        Inherits Collection(Of OutlookBarButton)

        Private ReadOnly m_Owner As OutlookBar

        Friend Sub New(ByVal owner As OutlookBar)
            m_Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As OutlookBarButton)
            If item Is Nothing Then Throw New ArgumentNullException("item")
            MyBase.InsertItem(index, item)
            m_Owner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As OutlookBarButton)
            If item Is Nothing Then Throw New ArgumentNullException("item")
            Forget(Me(index))
            MyBase.SetItem(index, item)
            m_Owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Forget(Me(index))
            MyBase.RemoveItem(index)
            m_Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            m_Owner.m_Selected = Nothing
            m_Owner.m_Hovering = Nothing
            MyBase.ClearItems()
            m_Owner.Invalidate()
        End Sub

        Private Sub Forget(ByVal btn As OutlookBarButton)
            If m_Owner.m_Selected Is btn Then m_Owner.m_Selected = Nothing
            If m_Owner.m_Hovering Is btn Then m_Owner.m_Hovering = Nothing
        End Sub
    End Class
End Class

' One row of an OutlookBar: an icon (drawn at 16x16, none when Nothing) and a caption.
' Changing them on a visible bar shows after its next repaint.
Public Class OutlookBarButton
    Public Property Text() As String = ""
    Public Property Image() As Icon

    Public Sub New()
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
