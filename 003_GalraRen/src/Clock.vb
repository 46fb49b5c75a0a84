' Draws an analog clock whose face is made of 60 small markers, 12 big markers, 12 symbols, three
' hands and a center point, each an element object with its own Paint method. A timer calls
' UpdateTime, which reads UTC plus UtcOffset and turns hours, minutes and seconds into hand
' values. Load builds default marker and symbol arrays unless the property setters already
' supplied them, and both paths wire each element's events to handlers that re-raise them as the
' clock's own events. Resizing recomputes the square rectangle and radius, reshapes the control
' region and passes the radius to the elements, while OnPaint draws the layers back to front and
' finishes with the frame.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design

<Description("Displays analog clock.")> _
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<DefaultBindingProperty("UtcOffset")> _
<ToolboxBitmapAttribute(GetType(Clock), "clock.bmp")> _
<DefaultProperty("Name")> _
<DebuggerDisplay("DateTime = {DateTime}")> _
<DefaultEvent("TimeChanged")> _
<DebuggerNonUserCode()> _
Public Partial Class Clock

#Region " Events "

#Region " Property Changed "

    ''' <summary>
    ''' Raised from UpdateTime only when the displayed second differs from the last one seen, so at
    ''' the default 100 ms interval it fires about once per second, not on every tick.
    ''' </summary>
    <Description("Occurs when the clock's time changed.")> _
    <Category("Property Changed")> _
    Public Event TimeChanged As EventHandler

    <Description("Occurs when the clock's UTC changed.")> _
    <Category("Property Changed")> _
    Public Event UtcChanged As EventHandler

    <Description("Occurs when the clock's update changed.")> _
    <Category("Property Changed")> _
    Public Event ClockRunningChanged As EventHandler

    ''' <summary>
    ''' Re-raised from Element_PropertyChanged with the element itself as sender, after the control
    ''' has already been invalidated.
    ''' </summary>
    <Description("Occurs when an element property changed.")> _
    <Category("Elements")> _
    Public Event ElementPropertyChanged As PropertyChangedEventHandler

    <Description("Occurs when the clock's frame color changed.")> _
    <Category("Property Changed")> _
    Public Event FrameColorChanged As EventHandler

    <Description("Occurs when the clock's border style changed.")> _
    <Category("Property Changed")> _
    Public Event BorderStyleChanged As EventHandler

    <Description("Occurs when the clock's update frequency changed.")> _
    <Category("Property Changed")> _
    Public Event UpdateFrequencyChanged As EventHandler

#End Region

#Region " Background Paint "

    ''' <summary>
    ''' Raised first in OnPaint, so anything a handler draws lies underneath every marker, symbol
    ''' and hand.
    ''' </summary>
    <Description("Occurs when the clock's background needs repainting.")> _
    <Category("Appearance")> _
    Public Event BackgroundPaint As PaintEventHandler

#End Region

#Region " Small-Markers Paint "

    ''' <summary>
    ''' Per-element events like this one pass the marker, not the clock, as sender; the plural
    ''' "Painted" events pass the clock and fire once after a whole array has been drawn.
    ''' </summary>
    <Description("Occurs when a small-marker object needs repainting.")> _
    <Category("Elements")> _
    Public Event SmallMarkerPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when a small-marker objects had been painted.")> _
    <Category("Elements")> _
    Public Event SmallMarkerPainted As PaintEventHandler

    <Description("Occurs when all small-marker objects had been painted.")> _
    <Category("Elements")> _
    Public Event SmallMarkersPainted As PaintEventHandler

#End Region

#Region " Big-Markers Paint "

    <Description("Occurs when a big-marker object needs repainting.")> _
    <Category("Elements")> _
    Public Event BigMarkerPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when a big-marker objects had been painted.")> _
    <Category("Elements")> _
    Public Event BigMarkerPainted As PaintEventHandler

    <Description("Occurs when all big-marker objects had been painted.")> _
    <Category("Elements")> _
    Public Event BigMarkersPainted As PaintEventHandler

#End Region

#Region " Frame Paint "

    <Description("Occurs when the clock's frame needs repainting.")> _
    <Category("Appearance")> _
    Public Event FramePainting As PaintEventHandler

    <Description("Occurs when the clock's frame had been painted.")> _
    <Category("Appearance")> _
    Public Event FramePainted As PaintEventHandler

#End Region

#Region " Symbol Paint "

    <Description("Occurs when a symbol object needs repainting.")> _
    <Category("Elements")> _
    Public Event SymbolPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when a symbol objects had been painted.")> _
    <Category("Elements")> _
    Public Event SymbolPainted As PaintEventHandler

    <Description("Occurs when all symbol objects had been painted.")> _
    <Category("Elements")> _
    Public Event SymbolsPainted As PaintEventHandler

    ''' <summary>
    ''' Forwarded from any symbol's CustomSymbolPainting with that symbol as sender.
    ''' </summary>
    <Description("Occurs when a custom symbol painting is required.")> _
    <Category("Elements")> _
    Public Event CustomSymbolPainting As PaintEventHandler

#End Region

#Region " Hand Paint "

    <Description("Occurs when the hour-hand object needs repainting.")> _
    <Category("Elements")> _
    Public Event HourHandPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when the hour-hand object had been painted.")> _
    <Category("Elements")> _
    Public Event HourHandPainted As PaintEventHandler

    <Description("Occurs when the minute-hand object needs repainting.")> _
    <Category("Elements")> _
    Public Event MinuteHandPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when the minute-hand object had been painted.")> _
    <Category("Elements")> _
    Public Event MinuteHandPainted As PaintEventHandler

    <Description("Occurs when the second-hand object needs repainting.")> _
    <Category("Elements")> _
    Public Event SecondHandPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when the second-hand object had been painted.")> _
    <Category("Elements")> _
    Public Event SecondHandPainted As PaintEventHandler

    <Description("Occurs when the center-point object needs repainting.")> _
    <Category("Elements")> _
    Public Event CenterPointPainting As EventHandler(Of PaintEventArgs)

    <Description("Occurs when the center-point object had been painted.")> _
    <Category("Elements")> _
    Public Event CenterPointPainted As PaintEventHandler

#End Region

#Region " Custom Element Request "

    ''' <summary>
    ''' Forwarded from the hands, the center point and every marker with the requesting element as
    ''' sender; symbols do not forward this event.
    ''' </summary>
    <Description("Occurs when a custom element's GraphicsPath object is required.")> _
    <Category("Elements")> _
    Public Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)

#End Region

#End Region

#Region " Fields "

#Region " Paint Object Fields "

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to the single elements; array elements
    ''' cannot be WithEvents, so markers and symbols are wired with AddHandler instead.
    ''' </summary>
    Private WithEvents _hourHand As Hand

    Private WithEvents _minuteHand As Hand

    Private WithEvents _secondHand As Hand

    Private WithEvents _centerPoint As Center

#End Region

#Region " Collection Fields "

    ''' <summary>
    ''' Upper bound 11 gives 12 slots, one per hour position; the slots stay Nothing until Load or
    ''' the BigMarkers setter fills them.
    ''' </summary>
    Private _bigMarkers(11) As Marker

    ''' <summary>
    ''' Upper bound 59 gives 60 slots, one per minute position.
    ''' </summary>
    Private _smallMarkers(59) As Marker

    Private _symbols(11) As Symbol

    ''' <summary>
    ''' Set once the array has handlers attached, either by the setter or by Load; Load and OnResize
    ''' check it before touching the array.
    ''' </summary>
    Private _symbolsInitalized As Boolean

    Private _bigMarkersInitalized As Boolean

    Private _smallMarkersInitalized As Boolean

    Private _borderStyle As BorderStyles

    ''' <summary>
    ''' Derived in SetClockRectangle together with _radius; both drive the region, the frame and the
    ''' element sizes.
    ''' </summary>
    Private _rect As RectangleF

    ''' <summary>
    ''' Written only by UpdateTime as UTC plus _utcOffset, and exposed through Value.
    ''' </summary>
    Private _dateTime As DateTime

    Private _frameColor As Color = Color.Black

    Private _radius As Single

    ''' <summary>
    ''' Kept within -23:59 to +23:59 by the UtcOffset setter.
    ''' </summary>
    Private _utcOffset As TimeSpan

#End Region

#End Region

#Region " Properties "

#Region " Elements Properties "

    <Description("Represents clock's hour-hand object.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property HourHand() As Hand
        Get
            ' Returns the live object, so the designer serializes its contents rather than
            ' replacing it.
            Return _hourHand
        End Get
    End Property

    <Description("Represents clock's minute-hand object.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property MinuteHand() As Hand
        Get
            Return _minuteHand
        End Get
    End Property

    <Description("Represents clock's second-hand object.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SecondHand() As Hand
        Get
            Return _secondHand
        End Get
    End Property

    <Description("Represents clock's center-point object.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CenterPoint() As Center
        Get
            Return _centerPoint
        End Get
    End Property

    <Description("Represents an array of clock's big-markers.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <TypeConverter(GetType(ElementArrayConverter))> _
    <Editor(GetType(ElementArrayEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BigMarkers() As Marker()
        Get
            Return _bigMarkers
        End Get
        Set(ByVal value As Marker())
            ' Setters run before Load when a form's designer code assigns the array, so the flag
            ' set here makes Load keep these elements instead of building defaults.
            If value Is Nothing Then
                Throw New ArgumentNullException("bigMarkers")
            End If
            ' The length is fixed because OnPaint and Load assume one marker per hour position.
            If value.Length <> 12 Then
                Throw New ArgumentOutOfRangeException("bigMarkers", value, "The clock must have 12 big-markers!")
            End If
            ' Handlers are attached only when the array is new or its first element differs, so
            ' assigning the same array again does not add a second set of subscriptions and double
            ' every forwarded event. Only element 0 is compared.
            If _bigMarkersInitalized = False OrElse _bigMarkers(0) IsNot value(0) Then
                InitalizeBigMarkers(value)
                _bigMarkersInitalized = True
            End If
            _bigMarkers = value
            Me.Invalidate()
        End Set
    End Property

    <Description("Represents an array of clock's small-markers.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <TypeConverter(GetType(ElementArrayConverter))> _
    <Editor(GetType(ElementArrayEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SmallMarkers() As Marker()
        Get
            Return _smallMarkers
        End Get
        Set(ByVal value As Marker())
            If value Is Nothing Then
                Throw New ArgumentNullException("smallMarkers")
            End If
            If value.Length <> 60 Then
                Throw New ArgumentOutOfRangeException("smallMarkers", value, "The clock must have 60 small-markers!")
            End If
            ' Same rule as BigMarkers: handlers are attached only on first assignment or when
            ' element 0 is a different object.
            If _smallMarkersInitalized = False OrElse _smallMarkers(0) IsNot value(0) Then
                InitalizeSmallMarkers(value)
                _smallMarkersInitalized = True
            End If
            _smallMarkers = value
            Me.Invalidate()
        End Set
    End Property

    <Description("Represents an array of clock's symbols.")> _
    <Category("Elements")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <TypeConverter(GetType(ElementArrayConverter))> _
    <Editor(GetType(ElementArrayEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Symbols() As Symbol()
        Get
            Return _symbols
        End Get
        Set(ByVal value As Symbol())
            If value Is Nothing Then
                Throw New ArgumentNullException("symbols")
            End If
            If value.Length <> 12 Then
                Throw New ArgumentOutOfRangeException("symbols", value, "The clock must have 12 symbols!")
            End If
            ' Same rule as BigMarkers, applied to the symbol array.
            If _symbolsInitalized = False OrElse _symbols(0) IsNot value(0) Then
                InitalizeSymbols(value)
                _symbolsInitalized = True
            End If
            _symbols = value
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region " Property Changed Properties "

    <Description("Indicates the clock's Coordinated Universal Time (UTC) offset.")> _
    <Category("Behavior")> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <DefaultValue(GetType(TimeSpan), "00:00:00")> _
    <Bindable(True)> _
    Public Property UtcOffset() As TimeSpan
        Get
            Return _utcOffset
        End Get
        Set(ByVal value As TimeSpan)
            ' Both bounds are inclusive; for example +05:30 or -23:59 is accepted, while 1.00:00
            ' (a full day) throws.
            If value < TimeSpan.Parse("-23:59:00") OrElse _
            value > TimeSpan.Parse("23:59:00") Then
                Throw New ArgumentOutOfRangeException("utcOffset", value, _
                "The value must be in the range -23:59:00 to 23:59:00.")
            End If
            ' UpdateTime runs before the event so UtcChanged handlers already see the shifted
            ' Value.
            If _utcOffset <> value Then
                _utcOffset = value
                UpdateTime()
                OnUtcChanged(New EventArgs())
            End If
        End Set
    End Property

    <Description("Indicates the clock's frame color.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(Color), "Black")> _
    <Bindable(True)> _
    Public Property FrameColor() As Color
        Get
            Return _frameColor
        End Get
        Set(ByVal value As Color)
            ' Only a real change repaints and raises the event.
            If _frameColor <> value Then
                _frameColor = value
                Me.Invalidate()
                OnFrameColorChanged(New EventArgs())
            End If
        End Set
    End Property

    <Description("Indicates whether the clock is running.")> _
    <Category("Behavior")> _
    <DefaultValue(True)> _
    <Bindable(True)> _
    Public Property Running() As Boolean
        Get
            ' The timer's Enabled flag is the running state itself; there is no separate field.
            Return UpdateTimer.Enabled
        End Get
        Set(ByVal value As Boolean)
            If UpdateTimer.Enabled <> value Then
                UpdateTimer.Enabled = value
                ' Refreshing once here makes the hands show the current time immediately, whether
                ' the timer was just started or stopped.
                UpdateTime()
                OnClockRunningChanged(New EventArgs())
            End If
        End Set
    End Property

    <Description("Indicates the clock's border style")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(BorderStyles), "None")> _
    <Bindable(True)> _
    Public Property BorderStyle() As BorderStyles
        Get
            Return _borderStyle
        End Get
        Set(ByVal value As BorderStyles)
            ' IsDefined rejects any combination of flags that the enum does not name itself, even
            ' though the rest of the code tests the value bit by bit.
            If Not [Enum].IsDefined(GetType(BorderStyles), value) Then
                Throw New System.ComponentModel.InvalidEnumArgumentException("borderStyle", CInt(value), GetType(BorderStyles))
            End If
            If _borderStyle <> value Then
                _borderStyle = value
                ' The region must be rebuilt before Refresh, because Round clips the control to an
                ' ellipse; Refresh repaints at once instead of waiting like Invalidate.
                SetClockRegion()
                Me.Refresh()
                OnBorderStyleChanged(New EventArgs())
            End If
        End Set
    End Property

    <Description("Indicates the clock's update frequency (in milliseconds).")> _
    <Category("Behavior")> _
    <DefaultValue(100)> _
    <Bindable(True)> _
    Public Property UpdateFrequency() As Integer
        Get
            Return UpdateTimer.Interval
        End Get
        Set(ByVal value As Integer)
            ' IEEERemainder(100, value) is zero only for divisors of 100: 25 gives 100 - 25*4 = 0
            ' and is accepted, 30 gives 100 - 30*3 = 10 and throws.
            If value > 100 OrElse value < 1 OrElse Math.IEEERemainder(100, value) <> 0 Then
                Dim msg As New System.Text.StringBuilder
                msg.AppendLine("The value should be in the range 1 to 100 and must divide 100 without a remainder.")
                msg.AppendLine("Example:")
                msg.AppendLine("1")
                msg.AppendLine("2")
                msg.AppendLine("4")
                msg.AppendLine("5")
                msg.AppendLine("10")
                msg.AppendLine("20")
                msg.AppendLine("25")
                msg.AppendLine("50")
                msg.AppendLine("100")
                Throw New ArgumentOutOfRangeException("updateFrequency", value, msg.ToString)
            End If

            ' No equality check here, so the event is raised even when the same interval is
            ' assigned again.
            UpdateTimer.Interval = value
            OnUpdateFrequencyChanged(New EventArgs())
        End Set
    End Property

    <Description("The clock's date and time.")> _
    <Category("Behavior")> _
    Public ReadOnly Property Value() As DateTime
        Get
            ' Holds the offset-adjusted time from the last UpdateTime call, not the machine's
            ' local time.
            Return _dateTime
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Rectangle() As RectangleF
        Get
            Return _rect
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Radius() As Single
        Get
            Return _radius
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property Initialized() As Boolean
        Get
            ' True only after all three arrays have been wired, by the setters or by Load.
            Return _bigMarkersInitalized And _smallMarkersInitalized And _symbolsInitalized
        End Get
    End Property

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' The angle is in radians, counterclockwise from the positive x axis; Y is subtracted because
    ''' screen y grows downward. For example, center (75, 75), radius 75 and angle 0 give (150, 75),
    ''' and angle Pi/2 gives (75, 0), straight up.
    ''' </summary>
    Public Shared Function GetPoint(ByVal startPoint As PointF, ByVal angle As Double, ByVal radius As Single) As PointF
        Dim y As Single = CSng(startPoint.Y - Math.Sin(angle) * radius)
        Dim x As Single = CSng(startPoint.X + Math.Cos(angle) * radius)
        Return New PointF(x, y)
    End Function

    ''' <summary>
    ''' SetClockRectangle must run before the hands and center are created, because they take
    ''' _radius from the initial client size.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
        'Set Clock's rectangle
        SetClockRectangle()
        'Initalize the control's elements
        _hourHand = New Hand("HourHand", _radius, 0.65F, 5.0F, 0.2F, 30)
        _minuteHand = New Hand("MinuteHand", _radius, 0.8F, 5.0F, 0.2F, 6)
        _secondHand = New Hand("SecondHand", _radius, 0.9F, 1.0F, 0.2F, 6)
        _centerPoint = New Center(_radius, 0.03F)

        'Update base-paths
        HourHand.UpdateBasePath()
        MinuteHand.UpdateBasePath()
        SecondHand.UpdateBasePath()
        CenterPoint.UpdateBasePath()
    End Sub

    Private Sub UpdateTime()
        _dateTime = DateTime.UtcNow.AddTicks(_utcOffset.Ticks)
        ' Static in an instance method keeps one copy per clock; starting at -1, a value no second
        ' can have, makes the first call always raise TimeChanged.
        Static TimeChangedSecond As Integer = -1
        ' In Step motion the second hand jumps to whole seconds; otherwise it sweeps, for example
        ' 7 s 250 ms gives 7.25.
        If _secondHand.Motion = HandMotion.Step Then
            _secondHand.Value = _dateTime.Second
        Else
            _secondHand.Value = _dateTime.Second + _dateTime.Millisecond / 1000
        End If
        If Me.MinuteHand.Motion = HandMotion.Step Then
            _minuteHand.Value = _dateTime.Minute
        Else
            ' Sweeping minute values include the seconds, for example 15 min 30 s gives 15.5.
            _minuteHand.Value = _dateTime.Minute + _dateTime.Second / 60
        End If
        ' The hour hand always moves smoothly and gets the 24-hour hour, for example 14:30 gives
        ' 14.5.
        _hourHand.Value = _dateTime.Hour + _dateTime.Minute / 60
        If TimeChangedSecond <> _dateTime.Second Then
            TimeChangedSecond = _dateTime.Second
            OnTimeChanged(New EventArgs())
        End If
    End Sub

    Private Sub SetClockRectangle()
        ' The clock is the largest square at the top left of the client area, e.g. 200 x 150
        ' gives (0, 0, 150, 150) and radius 75.
        Dim d As Single = Math.Min(Me.ClientSize.Width, Me.ClientSize.Height)
        _rect = New RectangleF(0, 0, d, d)
        _radius = d / 2
    End Sub

    ''' <summary>
    ''' Round and the other styles are tested as bits; any style without the Round bit clips the
    ''' control to the clock square, hiding the unused strip of a non-square client area.
    ''' </summary>
    Private Sub SetClockRegion()
        If _borderStyle And BorderStyles.Round Then
            Dim path As New GraphicsPath
            ' The ellipse starts one pixel up and left of _rect, so a 150 x 150 clock gets the
            ' outline (-1, -1, 151, 151).
            path.AddEllipse(_rect.X - 1, _rect.Y - 1, _rect.Width + 1, _rect.Height + 1)
            path.CloseAllFigures()
            Me.Region = New Region(path)
            path.Dispose()
        Else
            Dim path As New GraphicsPath
            path.AddRectangle(_rect)
            path.CloseAllFigures()
            Me.Region = New Region(path)
            path.Dispose()
        End If
    End Sub

#Region " Elements Methods "

    ''' <summary>
    ''' Used when an array arrives through the BigMarkers setter; it wires the same handlers that
    ''' Load attaches to its default markers.
    ''' </summary>
    Private Sub InitalizeBigMarkers(ByVal markerArray() As Marker)
        For Each bigMarker As Marker In markerArray
            AddHandler bigMarker.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
            AddHandler bigMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
            AddHandler bigMarker.ElementPainting, AddressOf BigMarkers_ElementPainting
            AddHandler bigMarker.ElementPainted, AddressOf BigMarkers_ElementPainted
            bigMarker.UpdateBasePath()
        Next bigMarker
    End Sub

    Private Sub InitalizeSmallMarkers(ByVal markerArray() As Marker)
        For Each smallMarker As Marker In markerArray
            AddHandler smallMarker.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
            AddHandler smallMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
            AddHandler smallMarker.ElementPainting, AddressOf SmallMarkers_ElementPainting
            AddHandler smallMarker.ElementPainted, AddressOf SmallMarkers_ElementPainted
            smallMarker.UpdateBasePath()
        Next smallMarker
    End Sub

    ''' <summary>
    ''' Symbols forward CustomSymbolPainting rather than CustomElementRequest, and no base path is
    ''' built here for them.
    ''' </summary>
    Private Sub InitalizeSymbols(ByVal symbolArray() As Symbol)
        For Each clockSymbol As Symbol In symbolArray
            AddHandler clockSymbol.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
            AddHandler clockSymbol.CustomSymbolPainting, AddressOf Symbols_ElementCustomPainting
            AddHandler clockSymbol.ElementPainting, AddressOf Symbols_ElementPainting
            AddHandler clockSymbol.ElementPainted, AddressOf Symbols_ElementPainted
        Next clockSymbol
    End Sub

#End Region

#End Region

#Region " Events "

#Region " Firing Events "

    ''' <summary>
    ''' Each array is built with defaults only if no setter has supplied one, so values assigned by
    ''' the designer before Load are kept.
    ''' </summary>
    Private Sub Clock_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Initalize the clock's collections
        If _smallMarkersInitalized = False Then
            ' add the small-marker objects to the clock
            For i As Integer = 0 To 59
                ' Angles start at 90 for i = 0 and fall by 6 per minute, wrapped into 0 to 359: i
                ' = 15 gives 0 and i = 16 gives -6, which becomes 354. The angle also names the
                ' marker, for example "SmallMarker354".
                Dim angle As Integer = 90 - i * 6
                If angle < 0 Then
                    angle += 360
                End If
                Dim smallMarker As New Marker("SmallMarker" & angle, _radius, 1.0F, CSng(angle), System.Drawing.Color.Black, 1.0F, 0.03F, True)
                _smallMarkers(i) = smallMarker
                'Add event-handlers
                AddHandler smallMarker.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
                AddHandler smallMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
                AddHandler smallMarker.ElementPainting, AddressOf SmallMarkers_ElementPainting
                AddHandler smallMarker.ElementPainted, AddressOf SmallMarkers_ElementPainted
                smallMarker.UpdateBasePath()
            Next i
            _smallMarkersInitalized = True
        End If

        If _bigMarkersInitalized = False Then
            ' add the big-marker objects to the clock
            For i As Integer = 0 To 11
                ' Same scheme in 30-degree steps: i = 3 gives 0, and i = 4 gives -30, which
                ' becomes 330.
                Dim angle As Integer = 90 - i * 30
                If angle < 0 Then
                    angle += 360
                End If
                Dim bigMarker As New Marker("BigMarker" & angle, _radius, 1.0F, CSng(angle), System.Drawing.Color.Black, 1.0F, 0.06F)
                _bigMarkers(i) = bigMarker
                'Add event-handlers
                AddHandler bigMarker.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
                AddHandler bigMarker.CustomElementRequest, AddressOf Elements_CustomElementRequest
                AddHandler bigMarker.ElementPainting, AddressOf BigMarkers_ElementPainting
                AddHandler bigMarker.ElementPainted, AddressOf BigMarkers_ElementPainted
                bigMarker.UpdateBasePath()
            Next i
            _bigMarkersInitalized = True
        End If

        If _symbolsInitalized = False Then
            ' add the symbol objects to the clock
            For i As Integer = 0 To 11
                Dim angle As Integer = 90 - i * 30
                If angle < 0 Then
                    angle += 360
                End If
                ' The loop index i is passed as the symbol's position, so i = 0 is the symbol at
                ' angle 90.
                Dim clockSymbol As New Symbol("Symbol" & angle, _radius, 0.82F, CSng(angle), i, New System.Drawing.Point(1, 1))
                _symbols(i) = clockSymbol
                'Add event-handlers
                AddHandler clockSymbol.PropertyChanged, New PropertyChangedEventHandler(AddressOf Element_PropertyChanged)
                AddHandler clockSymbol.CustomSymbolPainting, AddressOf Symbols_ElementCustomPainting
                AddHandler clockSymbol.ElementPainting, AddressOf Symbols_ElementPainting
                AddHandler clockSymbol.ElementPainted, AddressOf Symbols_ElementPainted
            Next i
            _symbolsInitalized = True
        End If

        'Set the current time to display it
        UpdateTime()
    End Sub

    Private Sub UpdateTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateTimer.Tick
        UpdateTime()
    End Sub

    ''' <summary>
    ''' Disabling the control stops the timer, and enabling it starts the timer again, through the
    ''' Running setter.
    ''' </summary>
    Private Sub Clock1_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.EnabledChanged
        Me.Running = Me.Enabled
    End Sub

#End Region

#Region " Custom Element Request Events "

    ''' <summary>
    ''' Besides these Handles targets, the marker loops attach this handler with AddHandler, so one
    ''' forwarder serves every element that can request a custom path.
    ''' </summary>
    Private Sub Elements_CustomElementRequest(ByVal sender As Object, ByVal e As CustomElementEventArgs) Handles _hourHand.CustomElementRequest, _minuteHand.CustomElementRequest, _secondHand.CustomElementRequest, _centerPoint.CustomElementRequest
        RaiseEvent CustomElementRequest(sender, e)
    End Sub

#End Region

#Region " Elements raise Events "

    Private Sub _hourHand_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _hourHand.ElementPainted
        RaiseEvent HourHandPainted(sender, e)
    End Sub

    Private Sub _hourHand_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs) Handles _hourHand.ElementPainting
        RaiseEvent HourHandPainting(sender, e)
    End Sub

    Private Sub _minuteHand_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _minuteHand.ElementPainted
        RaiseEvent MinuteHandPainted(sender, e)
    End Sub

    Private Sub _minuteHand_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs) Handles _minuteHand.ElementPainting
        RaiseEvent MinuteHandPainting(sender, e)
    End Sub

    Private Sub _secondHand_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _secondHand.ElementPainted
        RaiseEvent SecondHandPainted(sender, e)
    End Sub

    Private Sub _secondHand_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs) Handles _secondHand.ElementPainting
        RaiseEvent SecondHandPainting(sender, e)
    End Sub

    Private Sub _centerPoint_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _centerPoint.ElementPainted
        RaiseEvent CenterPointPainted(sender, e)
    End Sub

    Private Sub _centerPoint_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs) Handles _centerPoint.ElementPainting
        RaiseEvent CenterPointPainting(sender, e)
    End Sub

    Private Sub BigMarkers_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs)
        RaiseEvent BigMarkerPainting(sender, e)
    End Sub

    Private Sub BigMarkers_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent BigMarkerPainted(sender, e)
    End Sub

    Private Sub SmallMarkers_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs)
        RaiseEvent SmallMarkerPainting(sender, e)
    End Sub

    Private Sub SmallMarkers_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent SmallMarkerPainted(sender, e)
    End Sub

    Private Sub Symbols_ElementPainting(ByVal sender As Object, ByVal e As PaintEventArgs)
        RaiseEvent SymbolPainting(sender, e)
    End Sub

    Private Sub Symbols_ElementPainted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent SymbolPainted(sender, e)
    End Sub

    Private Sub Symbols_ElementCustomPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent CustomSymbolPainting(sender, e)
    End Sub

    ''' <summary>
    ''' Invalidating the whole control lets any element property change show up on the next paint
    ''' without tracking which area changed.
    ''' </summary>
    Private Sub Element_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles _hourHand.PropertyChanged, _minuteHand.PropertyChanged, _secondHand.PropertyChanged, _centerPoint.PropertyChanged
        Me.Invalidate()
        RaiseEvent ElementPropertyChanged(sender, e)
    End Sub

#End Region

#Region " Clock Events "

    ''' <summary>
    ''' The drawing order sets the layers: background, small markers, big markers, symbols, hour,
    ''' minute and second hands, center point, then the frame on top.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        OnBackgroundPaint(e)

        For Each smallMarker As Marker In _smallMarkers
            smallMarker.Paint(e)
        Next smallMarker
        OnSmallMarkersPainted(e)

        For Each bigMarker As Marker In _bigMarkers
            bigMarker.Paint(e)
        Next bigMarker
        OnBigMarkersPainted(e)

        For Each clockSymbol As Symbol In _symbols
            clockSymbol.Paint(e)
        Next clockSymbol
        OnSymbolsPainted(e)

        _hourHand.Paint(e)
        _minuteHand.Paint(e)
        _secondHand.Paint(e)
        _centerPoint.Paint(e)

        OnFramePainting(e)
        ' The base call raises the standard Paint event last, so Paint handlers draw over the
        ' whole clock, frame included.
        MyBase.OnPaint(e)
    End Sub

    Protected Overridable Sub OnBackgroundPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent BackgroundPaint(Me, e)
    End Sub

    Protected Overridable Sub OnSmallMarkersPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent SmallMarkersPainted(Me, e)
    End Sub

    Protected Overridable Sub OnBigMarkersPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent BigMarkersPainted(Me, e)
    End Sub

    Protected Overridable Sub OnSymbolsPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent SymbolsPainted(Me, e)
    End Sub

    ''' <summary>
    ''' FramePainting is raised before the frame is drawn and FramePainted after it, so handlers can
    ''' draw under or over the frame line.
    ''' </summary>
    Protected Overridable Sub OnFramePainting(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent FramePainting(Me, e)
        Dim framePen As New Pen(_frameColor)
        ' The frame flags are tested separately, so a style carrying both bits draws both the
        ' circle and the square.
        If _borderStyle And BorderStyles.RoundFrame Then
            ' Width and height are reduced by one so the pen's right and bottom edge lands on the
            ' last visible pixel instead of falling outside the control.
            e.Graphics.DrawEllipse(framePen, _rect.X, _rect.Y, _rect.Width - 1, _rect.Height - 1)
        End If
        If _borderStyle And BorderStyles.FixedSingle Then
            e.Graphics.DrawRectangle(framePen, _rect.X, _rect.Y, _rect.Width - 1, _rect.Height - 1)
        End If
        framePen.Dispose()
        OnFramePainted(e)
    End Sub

    Protected Overridable Sub OnFramePainted(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent FramePainted(Me, e)
    End Sub

    ''' <summary>
    ''' The rectangle must be recomputed before the region, which is built from _rect, and before
    ''' the radius is passed to the elements.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        SetClockRectangle()
        SetClockRegion()

        _centerPoint.ClockRadius = _radius
        _hourHand.ClockRadius = _radius
        _minuteHand.ClockRadius = _radius
        _secondHand.ClockRadius = _radius

        ' The arrays are touched only once initialized, since before Load their slots are still
        ' Nothing.
        If _bigMarkersInitalized Then
            For Each bigMarker As Marker In _bigMarkers
                bigMarker.ClockRadius = _radius
            Next bigMarker
        End If

        If _smallMarkersInitalized Then
            For Each smallMarker As Marker In _smallMarkers
                smallMarker.ClockRadius = _radius
            Next smallMarker
        End If

        If _symbolsInitalized Then
            For Each clockSymbol As Symbol In _symbols
                clockSymbol.ClockRadius = _radius
            Next clockSymbol
        End If
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' Called only from UpdateTime, and only when the second has changed.
    ''' </summary>
    Protected Overridable Sub OnTimeChanged(ByVal e As EventArgs)
        RaiseEvent TimeChanged(Me, e)
    End Sub

    Protected Overridable Sub OnUtcChanged(ByVal e As EventArgs)
        RaiseEvent UtcChanged(Me, e)
    End Sub

    Protected Overridable Sub OnFrameColorChanged(ByVal e As EventArgs)
        RaiseEvent FrameColorChanged(Me, e)
    End Sub

    Protected Overridable Sub OnBorderStyleChanged(ByVal e As EventArgs)
        RaiseEvent BorderStyleChanged(Me, e)
    End Sub

    Protected Overridable Sub OnUpdateFrequencyChanged(ByVal e As EventArgs)
        RaiseEvent UpdateFrequencyChanged(Me, e)
    End Sub

    Protected Overridable Sub OnClockRunningChanged(ByVal e As EventArgs)
        RaiseEvent ClockRunningChanged(Me, e)
    End Sub

#End Region

#End Region

End Class
