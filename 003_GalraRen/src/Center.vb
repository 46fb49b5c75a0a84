' Draws the hub at the centre of a clock as a filled or outlined shape around the element's
' pivotal point. The shape is cached in one GraphicsPath, which UpdateBasePath rebuilds whenever
' Style, RelativeRadius or ClockRadius changes; Paint only draws that cached path. The constructor
' leaves the path empty until the first rebuild. Before drawing, Paint raises the painting event
' so a handler can supply a brush. For the Custom style, subscribers of CustomElementRequest
' supply the path instead. Changes inside the paint attributes object are passed on as the
' element's own change notifications.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

<DebuggerNonUserCode()> _
Partial Public Class Center
    Inherits Element

    ''' <summary>
    ''' Raised only from UpdateBasePath when Style is Custom. A handler's CustomPath is appended to
    ''' the freshly reset path.
    ''' </summary>
    Friend Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Private _basePath As GraphicsPath
    ''' <summary>
    ''' WithEvents lets this object's PropertyChanged reach the handler near the end of the class.
    ''' </summary>
    Private WithEvents _paintAttributes As PaintAttributes
    Private _smoothMode As SmoothMode
    Private _style As CenterStyle

    <Description("Indicates the paint attributes for the element."), _
     Category("Appearance")> _
    Public Property PaintAttributes() As PaintAttributes
        Get
            Return _paintAttributes
        End Get
        Set(ByVal value As PaintAttributes)
            ' Assigning an equal value raises no notification.
            If Not _paintAttributes.Equals(value) Then
                _paintAttributes = value
                OnPropertyChanged(New PropertyChangedEventArgs("PaintAttributes"))
            End If
        End Set
    End Property

    <DefaultValue(GetType(SmoothMode), "AntiAlias"), _
     Description("Indicates the smoothing mode for the element."), _
     Category("Appearance")> _
    Public Property SmoothMode() As SmoothMode
        Get
            Return _smoothMode
        End Get
        Set(ByVal value As SmoothMode)
            ' Undefined values throw, even when cast, e.g. CType(99, SmoothMode).
            If Not [Enum].IsDefined(GetType(SmoothMode), value) Then _
                Throw New InvalidEnumArgumentException("smoothMode", value, GetType(SmoothMode))
            If _smoothMode <> value Then
                _smoothMode = value
                OnPropertyChanged(New PropertyChangedEventArgs("SmoothMode"))
            End If
        End Set
    End Property

    <DefaultValue(GetType(CenterStyle), "Regular"), _
     NotifyParentProperty(True), _
     Description("Indicates the element's style. If the style is 'Custom', than the 'CustomElementRequest' event should be handled."), _
     Category("Appearance")> _
    Public Property Style() As CenterStyle
        Get
            Return _style
        End Get
        Set(ByVal value As CenterStyle)
            If Not [Enum].IsDefined(GetType(CenterStyle), value) Then _
                Throw New InvalidEnumArgumentException("style", value, GetType(CenterStyle))
            If _style <> value Then
                _style = value
                ' The path is rebuilt before the notification, so listeners already see the new
                ' shape.
                UpdateBasePath()
                OnPropertyChanged(New PropertyChangedEventArgs("Style"))
            End If
        End Set
    End Property

    'Make the 'Path' read-only and hide it from the properties window
    <Browsable(False)> _
    Public ReadOnly Property Path() As GraphicsPath
        Get
            Return _basePath
        End Get
    End Property

    Public Sub New(ByVal clockRadius As Single, ByVal relativeRadius As Single)
        MyClass.New(Color.Black, CenterStyle.Regular, True, clockRadius, relativeRadius, _
            New PaintAttributes(PaintObject.Brush), SmoothMode.AntiAlias)
    End Sub

    Public Sub New(ByVal col As Color, ByVal centerStyle As CenterStyle, ByVal visible As Boolean, ByVal clockRadius As Single, ByVal relativeRadius As Single, _
        ByVal attributes As PaintAttributes, ByVal smoothing As SmoothMode)

        MyBase.New("Center", 0.0F, col, visible, relativeRadius, clockRadius)
        _style = centerStyle
        _paintAttributes = attributes
        _smoothMode = smoothing
        _basePath = New GraphicsPath
    End Sub

    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me.Visible Then
            ' Fresh args let OnElementPainting handlers set Brush; when none is set, the element's
            ' Color is used.
            Dim pe As New PaintEventArgs(e.Graphics, e.ClipRectangle)
            OnElementPainting(pe)
            pe.Graphics.SmoothingMode = Me._smoothMode

            ' Only Brush fills the path; any other PaintObject outlines it with a pen of PenWidth.
            If Me._paintAttributes.PaintObject = PaintObject.Brush Then
                If Not (pe.Brush Is Nothing) Then
                    pe.Graphics.FillPath(pe.Brush, Me._basePath)
                Else
                    Dim cenBrush As New SolidBrush(Me.Color)
                    pe.Graphics.FillPath(cenBrush, Me._basePath)
                    cenBrush.Dispose()
                End If

            Else            'Otherwise draw the path using a pen
                If Not (pe.Brush Is Nothing) Then
                    Dim cenPen As New Pen(pe.Brush, Me._paintAttributes.PenWidth)
                    pe.Graphics.DrawPath(cenPen, Me._basePath)
                    cenPen.Dispose()
                Else
                    Dim pen As New Pen(Me.Color, Me._paintAttributes.PenWidth)
                    pe.Graphics.DrawPath(pen, Me._basePath)
                    pen.Dispose()
                End If
            End If
            pe.Dispose()
            ' The painted event receives the caller's original args, not the disposed wrapper.
            OnElementPainted(e)
        End If
    End Sub

    'Updates the base path
    Protected Friend Sub UpdateBasePath()
        If Me._style = CenterStyle.Regular Then
            ToRegular()

        ElseIf Me._style = CenterStyle.Star8 Then
            ToStar8()

        ElseIf Me._style = CenterStyle.Octagon Then
            ToOctagon()

        ElseIf Me._style = CenterStyle.Custom Then
            ' Resetting first leaves an empty path, so nothing is drawn, when no handler answers
            ' or CustomPath stays Nothing.
            Me._basePath.Reset()
            Dim args As New CustomElementEventArgs
            OnCustomElementRequest(args)
            If Not args.CustomPath Is Nothing Then
                ' AddPath appends the custom path's points into _basePath, and the args are
                ' disposed after this copy.
                Me._basePath.AddPath(args.CustomPath, False)
                args.Dispose()
            End If
        End If
    End Sub

#Region " IDisposable Members "

    Private _disposedValue As Boolean
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Releases the path only once and only on explicit disposal; the base Dispose is still
        ' called every time.
        If Not Me._disposedValue Then
            If disposing Then
                Me._basePath.Dispose()
            End If
        End If
        Me._disposedValue = True
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Private Sub _paintAttributes_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _paintAttributes.PropertyChanged
        OnPropertyChanged(e)
    End Sub

    Protected Overrides Sub OnPropertyChanged(ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' Radius changes reshape every style, so the path is rebuilt before the base class passes
        ' the notification on.
        If e.PropertyName = "RelativeRadius" OrElse e.PropertyName = "ClockRadius" Then
            UpdateBasePath()
        End If
        MyBase.OnPropertyChanged(e)
    End Sub

    Protected Overridable Sub OnCustomElementRequest(ByVal e As CustomElementEventArgs)
        RaiseEvent CustomElementRequest(Me, e)
    End Sub

    Private Sub ToRegular()
        Me._basePath.Reset()
        Dim rad As Single = Me.Radius
        ' A zero radius leaves the path empty.
        If Not (rad = 0.0F) Then
            ' The bounding square is centred on the pivot: with the pivot at (100,100) and a
            ' radius of 10, it is (90,90,20,20).
            Me._basePath.AddEllipse(New RectangleF((Me.PivotalPoint.X - rad), (Me.PivotalPoint.Y - rad), (rad * 2), (rad * 2)))
            Me._basePath.CloseAllFigures()
        End If
    End Sub

    Private Sub ToStar8()
        Me._basePath.Reset()
        Dim rad As Single = Me.Radius
        ' Sixteen corners, every second one at half the radius; the first points to twelve o'clock.
        If Not (rad = 0.0F) Then
            Dim points(15) As PointF
            For i As Integer = 0 To 15
                ' Angles step by pi/8 from pi/2, and even indexes use the full radius. With rad
                ' 10, i=0 sits at pi/2 at 10 and i=1 at pi/2+pi/8 at 5, so 8 outer and 8 inner
                ' corners alternate.
                points(i) = Clock.GetPoint(Me.PivotalPoint, Math.PI / 2 + i * Math.PI / 8, If(i Mod 2 = 0, rad, rad / 2))
            Next i
            Me._basePath.AddPolygon(points)
            Me._basePath.CloseAllFigures()
        End If
    End Sub

    Private Sub ToOctagon()
        Me._basePath.Reset()
        Dim rad As Single = Me.Radius
        ' Eight corners on the circle of the radius, turned by half a step so the top edge is flat.
        If Not (rad = 0.0F) Then
            Dim points(7) As PointF
            For i As Integer = 0 To 7
                ' Angles run pi/8, 3pi/8, 5pi/8 and on up to 15pi/8, all at the same radius.
                points(i) = Clock.GetPoint(Me.PivotalPoint, Math.PI / 8 + i * Math.PI / 4, rad)
            Next i
            Me._basePath.AddPolygon(points)
            Me._basePath.CloseAllFigures()
        End If
    End Sub
End Class
