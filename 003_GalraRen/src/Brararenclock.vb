' Draws one clock-face label: an Element that places its text at an angle and radius around a
' pivot point. The text is either kept horizontal or rotated to follow the dial. The fixed hour
' index picks the default label from two shared twelve-entry tables, Arabic and Roman, and
' changing Style rewrites the text from them or clears it for Custom. Setters raise a change
' notification only when the value really differs. Paint either draws the text itself between the
' base element's painting and painted notifications, or, for Custom, leaves drawing to
' CustomSymbolPainting handlers under this symbol's rendering hint.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms.Form


<Global.System.ComponentModel.TypeConverterAttribute(GetType(SymbolConverter)), _
Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
Global.System.ComponentModel.DefaultProperty("Text")> Public Class Symbol
    Inherits Element


#Region "Common"

    ''' <summary>
    ''' Indexed by hour position 0 to 11, with slot 0 holding the twelve label; index 3 gives "3"
    ''' here and "III" in the Roman table.
    ''' </summary>
    Private Shared ReadOnly numerics() As String

    Private Shared ReadOnly classics() As String

    Shared Sub New()
        numerics = New String(11) {"12", _
            "1", _
            "2", _
            "3", _
            "4", _
            "5", _
            "6", _
            "7", _
            "8", _
            "9", _
            "10", _
            "11"}
        classics = New String(11) {"XII", _
            "I", _
            "II", _
            "III", _
            "IV", _
            "V", _
            "VI", _
            "VII", _
            "VIII", _
            "IX", _
            "X", _
            "XI"}
    End Sub

    ''' <summary>
    ''' Raised from Paint only for the Custom style; handlers then do all the drawing, with the
    ''' Graphics already set to this symbol's rendering hint.
    ''' </summary>
    Friend Event CustomSymbolPainting As PaintEventHandler

#End Region

#Region "Public"

    <System.ComponentModel.Category("Appearance"), _
        System.ComponentModel.DefaultValue(""), _
        System.ComponentModel.Description("Indicates the element's text.")> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            If Not (Me._text.Equals(value)) Then
                Me._text = value
                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Text"))
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Indicates the element's Font."), _
        System.ComponentModel.Category("Appearance"), _
        System.ComponentModel.DefaultValue(GetType(Font), "Engravers MT, 9.75pt, style=Bold")> _
    Public Property Font() As Font
        Get
            Return Me._font
        End Get
        Set(ByVal value As Font)
            ' Nothing is rejected because painting and Dispose both use the stored font directly.
            If (value Is Nothing) Then
                Throw New ArgumentNullException("font")
            End If

            ' Font equality compares the font's description, so assigning an equal but separate
            ' font keeps the current one and raises nothing.
            If Not (Me._font.Equals(value)) Then
                If Not (Me._font Is value) Then
                    Me._font.Dispose()
                End If

                ' A clone is stored, so the caller keeps ownership of the font it passed and may
                ' dispose it.
                Me._font = value.Clone
                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Font"))
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Layout"), _
        System.ComponentModel.DefaultValue(GetType(Point), "0,0"), _
        System.ComponentModel.Description("Indicates the element's offset from the clock's center point (assuming the clock's center at {0, 0}).")> _
    Public Property Offset() As Point
        Get
            Return Me._offset
        End Get
        Set(ByVal value As Point)
            If Not (Me._offset.Equals(value)) Then
                Me._offset = value
                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Offset"))
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), _
        System.ComponentModel.Category("Appearance"), _
        System.ComponentModel.Description("Indicates whether the element is printed in vertical position.")> _
    Public Property Upright() As Boolean
        Get
            Return Me._upRight
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._upRight = value) Then
                Me._upRight = value
                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Upright"))
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(SymbolStyle), "Numeric"), _
        System.ComponentModel.Description("Indicates the element's style. If the style is 'Custom', than the 'CustomSymbolPainting' event should be handled."), _
        System.ComponentModel.Category("Appearance")> _
    Public Property Style() As SymbolStyle
        Get
            Return Me._style
        End Get
        Set(ByVal value As SymbolStyle)
            ' Out-of-range numbers cast to the enum are rejected before any state changes.
            If Not (System.Enum.IsDefined(GetType(SymbolStyle), value)) Then
                Throw New InvalidEnumArgumentException("style", CInt(value), GetType(SymbolStyle))
            End If

            If Not (Me._style = value) Then
                Me._style = value
                ' The label is rebuilt from the fixed hour index, replacing any text set earlier;
                ' index 4 switched to Classic gives "IV". The index must be 0 to 11 or the table
                ' lookup throws.
                If (Me._style = SymbolStyle.Numeric) Then
                    Me._text = numerics(Me._index)

                ElseIf (Me._style = SymbolStyle.Classic) Then
                    Me._text = classics(Me._index)

                Else
                    Me._text = String.Empty
                End If

                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Style"))
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Indicates the element's rendering mode."), _
        System.ComponentModel.DefaultValue(GetType(System.Drawing.Text.TextRenderingHint), "SystemDefault"), _
        System.ComponentModel.Category("Appearance")> _
    Public Property Rendering() As TextRenderingHint
        Get
            Return Me._rendering
        End Get
        Set(ByVal value As TextRenderingHint)
            If Not (System.Enum.IsDefined(GetType(TextRenderingHint), value)) Then
                Throw New InvalidEnumArgumentException("rendering", CInt(value), GetType(TextRenderingHint))
            End If

            If Not (Me._rendering = value) Then
                Me._rendering = value
                OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs("Rendering"))
            End If
        End Set
    End Property

#End Region

#Region "Friend"

    ''' <summary>
    ''' Hidden from the property grid; it is set once by the constructor and read by the style
    ''' setter and the designer converter.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Protected Friend ReadOnly Property Index() As Integer
        Get
            Return Me._index
        End Get
    End Property

#End Region


#Region "Constructors and Destructor"

    ''' <summary>
    ''' Shorter overload that takes its label from the Arabic table, so index must be 0 to 11; it
    ''' uses the default font, black, visible, upright, Numeric and system-default rendering.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal angle As Single, ByVal index As Integer, ByVal offset As Point)
        MyClass.New(name, angle, numerics(index), Nothing, _
            Color.Black, offset, index, True, True, SymbolStyle.Numeric, clockRadius, relativeRadius, TextRenderingHint.SystemDefault)
    End Sub

    ''' <summary>
    ''' Its parameter order matches the argument array the designer converter emits. A supplied font
    ''' is cloned, and Nothing selects bold 9.75 point Engravers MT. The text is stored as given and
    ''' is not rebuilt from style and index.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal angle As Single, ByVal text As String, ByVal font As Font, ByVal col As Color, ByVal offset As Point, ByVal index As Integer, ByVal visible As Boolean, ByVal upright As Boolean, ByVal style As SymbolStyle, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal rendering As TextRenderingHint)
        MyBase.New(name, angle, col, visible, relativeRadius, clockRadius)
        Me._text = text

        If Not (font Is Nothing) Then
            Me._font = font.Clone
        Else
            Me._font = New Font("Engravers MT", 9.75!, FontStyle.Bold)
        End If

        Me._offset = offset
        Me._index = index
        Me._upRight = upright
        Me._style = style
        Me._rendering = rendering
    End Sub

    ''' <summary>
    ''' A hidden symbol draws nothing and raises no events. Built-in styles draw through a new
    ''' argument object over the same Graphics, so the rendering hint set there stays on that
    ''' Graphics afterwards.
    ''' </summary>
    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Visible Then
            Dim tmpPaintEventArgs As PaintEventArgs
            Dim pointToDraw As PointF
            Dim samplePointF As PointF
            Dim strSize As SizeF
            If (Style <> SymbolStyle.Custom) Then


                tmpPaintEventArgs = New PaintEventArgs(e.Graphics, e.ClipRectangle)
                OnElementPainting(tmpPaintEventArgs)
                tmpPaintEventArgs.Graphics.TextRenderingHint = Me._rendering

                ' Upright path: the pivot is shifted by Offset, then Clock.GetPoint moves it out
                ' by Radius along Angle, converted from degrees to radians (90 becomes about
                ' 1.571).
                If (Me.Upright = True) Then
                    strSize = tmpPaintEventArgs.Graphics.MeasureString(Me._text, Me._font)
                    pointToDraw = Me.PivotalPoint
                    samplePointF = New PointF(pointToDraw.X + Me._offset.X, pointToDraw.Y + Me._offset.Y)

                    pointToDraw = Clock.GetPoint(samplePointF, Me.Angle * Math.PI / 180, Me.Radius)
                    If (tmpPaintEventArgs.Brush Is Nothing) Then
                        Dim myBrush As New SolidBrush(Me.Color)
                        ' The text is centered on the computed point: a 20 by 14 string at (100,
                        ' 50) starts at (90, 43). With no brush in the arguments, a temporary
                        ' brush in the element color is used and disposed.
                        tmpPaintEventArgs.Graphics.DrawString(Me._text, Me._font, myBrush, pointToDraw.X - (strSize.Width / 2), pointToDraw.Y - (strSize.Height / 2))
                        myBrush.Dispose()
                    Else
                        tmpPaintEventArgs.Graphics.DrawString(Me._text, Me._font, tmpPaintEventArgs.Brush, pointToDraw.X - (strSize.Width / 2), pointToDraw.Y - (strSize.Height / 2))
                    End If


                Else
                    Dim myTextCenterMatrix As New Matrix

                    'reset the transforms before applying the symbol rotation
                    tmpPaintEventArgs.Graphics.ResetTransform()

                    ' The transform was just cleared, so the pivot plus Offset is taken in plain
                    ' page coordinates.
                    samplePointF = Me.PivotalPoint
                    pointToDraw = New PointF(samplePointF.X + Me._offset.X, samplePointF.Y + Me._offset.Y)

                    'this should be the symbol rotation as needed
                    strSize = tmpPaintEventArgs.Graphics.MeasureString(Me._text, Me._font)
                    myTextCenterMatrix.Reset()
                    ' Rotates by 90 minus Angle degrees about that point: Angle 90 gives no turn,
                    ' and Angle 0 turns 90 degrees clockwise.
                    myTextCenterMatrix.RotateAt(90 - Angle, pointToDraw)
                    tmpPaintEventArgs.Graphics.Transform = myTextCenterMatrix

                    If (tmpPaintEventArgs.Brush Is Nothing) Then
                        Dim myBrush As New SolidBrush(Me.Color)
                        ' Centered on the pivot and lifted by Radius in rotated space, so the text
                        ' lands Radius away along the rotated vertical axis.
                        tmpPaintEventArgs.Graphics.DrawString(Me._text, Me._font, myBrush, pointToDraw.X - (strSize.Width / 2), pointToDraw.Y - (strSize.Height / 2) - Radius)
                        myBrush.Dispose()
                    Else
                        tmpPaintEventArgs.Graphics.DrawString(Me._text, Me._font, tmpPaintEventArgs.Brush, pointToDraw.X - (strSize.Width / 2), pointToDraw.Y - (strSize.Height / 2) - Radius)
                    End If


                    myTextCenterMatrix.Dispose()
                    ' Cleared so later drawing on the shared Graphics is not rotated; a transform
                    ' present before Paint is not brought back.
                    tmpPaintEventArgs.Graphics.ResetTransform()

                End If

                
                tmpPaintEventArgs.Dispose()
            Else
                ' Custom path: the caller's hint is saved and restored around the handlers, and no
                ' painting notification is raised first.
                Dim tmpTextRenderingHint As TextRenderingHint = e.Graphics.TextRenderingHint
                e.Graphics.TextRenderingHint = Me._rendering
                OnCustomSymbolPainting(e)
                e.Graphics.TextRenderingHint = tmpTextRenderingHint
            End If

            ' Raised for both paths with the caller's original arguments.
            OnElementPainted(e)
        End If


    End Sub

#End Region

#Region "Overriden Methods"

    ''' <summary>
    ''' The font is released only on the first disposing call; the flag is set on every path and the
    ''' base cleanup always runs.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not (Me._disposedValue) Then
            If disposing Then
                Me._font.Dispose()


            End If

        End If

        Me._disposedValue = True
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Derived classes can override this to draw custom symbols without subscribing to the event.
    ''' </summary>
    Protected Overridable Sub OnCustomSymbolPainting(ByVal e As System.Windows.Forms.PaintEventArgs)
        RaiseEvent CustomSymbolPainting(Me, e)
    End Sub

#End Region

#Region "Fields Method"
    Private _text As String
    Private _font As Font
    Private _offset As Point
    Private _upRight As Boolean
    Private _style As SymbolStyle
    Private ReadOnly _index As Integer
    Private _rendering As TextRenderingHint
    ' Zur Ermittlung überflüssiger Aufrufe
    Private _disposedValue As Boolean ' Ermittelt, ob Dispose bereits aufgerufen wurde.

#End Region

End Class
