Imports System.Drawing.Drawing2D
Imports System.ComponentModel

''' <summary>
''' A clock hand: a bar width pixels wide from its tail, tail times Radius behind the pivot, to
''' its tip at Radius. Value is the time unit it shows (hours, minutes or seconds) and turns the
''' hand by the degrees per unit given to the constructor.
''' </summary>
<DebuggerNonUserCode()> _
Public Class Hand
    Inherits Element

    Friend Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Private _basePath As GraphicsPath
    Private _width As Single
    Private _tail As Single
    Private ReadOnly _degreesPerUnit As Single
    Private _value As Double

    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal width As Single, ByVal tail As Single, ByVal degreesPerUnit As Single)
        MyBase.New(name, 90.0F, Color.Black, True, relativeRadius, clockRadius)
        _width = width
        _tail = tail
        _degreesPerUnit = degreesPerUnit
        ' Empty until the clock calls UpdateBasePath.
        _basePath = New GraphicsPath
    End Sub

    <DefaultValue(GetType(HandMotion), "Step"), _
     Description("Indicates whether the hand jumps from unit to unit or sweeps between them."), _
     Category("Behavior")> _
    Public Property Motion() As HandMotion

    ''' <summary>
    ''' Value 0 points to twelve o'clock. With 30 degrees per unit (the hour hand) Value 3 gives
    ''' Angle 0, three o'clock; with 6 degrees per unit Value 15 does the same.
    ''' </summary>
    <Browsable(False)> _
    Public Property Value() As Double
        Get
            Return _value
        End Get
        Set(ByVal value As Double)
            If _value <> value Then
                _value = value
                ' The Angle change rebuilds the path and repaints the clock.
                Me.Angle = CSng(90 - value * _degreesPerUnit)
                OnPropertyChanged(New PropertyChangedEventArgs("Value"))
            End If
        End Set
    End Property

    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me.Visible Then
            Dim pe As New PaintEventArgs(e.Graphics, e.ClipRectangle)
            OnElementPainting(pe)
            pe.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            If Not (pe.Brush Is Nothing) Then
                pe.Graphics.FillPath(pe.Brush, Me._basePath)
            Else
                Dim handBrush As New SolidBrush(Me.Color)
                pe.Graphics.FillPath(handBrush, Me._basePath)
                handBrush.Dispose()
            End If
            pe.Dispose()
            OnElementPainted(e)
        End If
    End Sub

    'Updates the base path
    Protected Friend Sub UpdateBasePath()
        Me._basePath.Reset()
        Dim rad As Double = Me.Angle * Math.PI / 180
        Dim tip As PointF = Clock.GetPoint(Me.PivotalPoint, rad, Me.Radius)
        Dim tail As PointF = Clock.GetPoint(Me.PivotalPoint, rad + Math.PI, Me.Radius * _tail)
        ' The four corners lie half the width to either side of the tip and of the tail.
        Me._basePath.AddPolygon(New PointF() { _
            Clock.GetPoint(tail, rad - Math.PI / 2, _width / 2), _
            Clock.GetPoint(tip, rad - Math.PI / 2, _width / 2), _
            Clock.GetPoint(tip, rad + Math.PI / 2, _width / 2), _
            Clock.GetPoint(tail, rad + Math.PI / 2, _width / 2)})
        Me._basePath.CloseAllFigures()
    End Sub

#Region " IDisposable Members "

    Private _disposedValue As Boolean
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me._disposedValue Then
            If disposing Then
                Me._basePath.Dispose()
            End If
        End If
        Me._disposedValue = True
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Protected Overrides Sub OnPropertyChanged(ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' The path follows the hand's angle and length.
        If e.PropertyName = "Angle" OrElse e.PropertyName = "RelativeRadius" OrElse e.PropertyName = "ClockRadius" Then
            UpdateBasePath()
        End If
        MyBase.OnPropertyChanged(e)
    End Sub

End Class
