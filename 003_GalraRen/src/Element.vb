Imports System.ComponentModel

''' <summary>
''' Base of the clock's elements (hands, markers, symbols, center point). Angle is in degrees,
''' counted counterclockwise from three o'clock, so 90 is twelve o'clock. Every setter but Name's
''' raises PropertyChanged with the property's name, which makes the clock repaint.
''' </summary>
<DebuggerNonUserCode()> _
Public Class Element
    Implements IDisposable

    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Event ElementPainting As EventHandler(Of PaintEventArgs)
    Public Event ElementPainted As System.Windows.Forms.PaintEventHandler

    Private _angle As Single
    Private _color As Color
    Private _visible As Boolean
    Private _clockRadius As Single
    Private _relativeRadius As Single

    ''' <summary>
    ''' The fields are set directly: no change is raised while the subclass is still being built.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal angle As Single, ByVal col As Color, ByVal visible As Boolean, ByVal relativeRadius As Single, ByVal clockRadius As Single)
        Me.Name = name
        _angle = angle
        _color = col
        _visible = visible
        _relativeRadius = relativeRadius
        _clockRadius = clockRadius
    End Sub

    <Category("Design"), Description("Indicates the element's name.")> _
    Public Property Name() As String

    <Category("Layout"), Description("Indicates the element's angle in degrees, counterclockwise from three o'clock.")> _
    Public Property Angle() As Single
        Get
            Return _angle
        End Get
        Set(ByVal value As Single)
            If _angle <> value Then
                _angle = value
                OnPropertyChanged(New PropertyChangedEventArgs("Angle"))
            End If
        End Set
    End Property

    <Category("Appearance"), Description("Indicates the element's color.")> _
    Public Property Color() As Color
        Get
            Return _color
        End Get
        Set(ByVal value As Color)
            If _color <> value Then
                _color = value
                OnPropertyChanged(New PropertyChangedEventArgs("Color"))
            End If
        End Set
    End Property

    <Category("Appearance"), DefaultValue(True), Description("Indicates whether the element is painted.")> _
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            If _visible <> value Then
                _visible = value
                OnPropertyChanged(New PropertyChangedEventArgs("Visible"))
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property ClockRadius() As Single
        Get
            Return _clockRadius
        End Get
        Set(ByVal value As Single)
            If _clockRadius <> value Then
                _clockRadius = value
                OnPropertyChanged(New PropertyChangedEventArgs("ClockRadius"))
            End If
        End Set
    End Property

    <Category("Layout"), Description("Indicates the element's radius as a fraction of the clock's radius.")> _
    Public Property RelativeRadius() As Single
        Get
            Return _relativeRadius
        End Get
        Set(ByVal value As Single)
            If _relativeRadius <> value Then
                _relativeRadius = value
                OnPropertyChanged(New PropertyChangedEventArgs("RelativeRadius"))
            End If
        End Set
    End Property

    ''' <summary>
    ''' The element's radius in pixels, e.g. clock radius 100 and relative radius 0.65 give 65.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Radius() As Single
        Get
            Return _clockRadius * _relativeRadius
        End Get
    End Property

    ''' <summary>
    ''' The clock's center, since the clock's rectangle starts at (0, 0).
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property PivotalPoint() As PointF
        Get
            Return New PointF(_clockRadius, _clockRadius)
        End Get
    End Property

    Protected Overridable Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
        RaiseEvent PropertyChanged(Me, e)
    End Sub

    Protected Overridable Sub OnElementPainting(ByVal e As PaintEventArgs)
        RaiseEvent ElementPainting(Me, e)
    End Sub

    Protected Overridable Sub OnElementPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent ElementPainted(Me, e)
    End Sub

#Region " IDisposable Members "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' The subclasses release their paths and fonts; the base holds nothing to release.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    End Sub

#End Region

End Class
