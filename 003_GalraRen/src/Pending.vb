Imports System.ComponentModel
Imports System.Drawing.Drawing2D

' Pending.vb: bare declarations of the types that later issues write, with exactly the members
' their callers use, so that GalraRen builds meanwhile. Each entry names the issue that writes it;
' that issue deletes the entry, and this file goes when it is empty. Nothing here counts as done.

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmTarotViewer
    Inherits Form
    Friend ToolStripStatusLabel1 As New ToolStripStatusLabel
    Friend ToolStripStatusLabel2 As New ToolStripStatusLabel
    Friend ToolStripStatusLabel3 As New ToolStripStatusLabel
    Public Sub AllLinkLabelsLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    End Sub
    Public Sub CloseTarotViewerWindow()
    End Sub
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Partial Public Class FormTarotViewerStuff
    Public Sub initializeRandomTarotDeck(ByVal parentForm As Form)
    End Sub
    Public Sub initializeSequentialTarotDeck(ByVal parentForm As Form)
    End Sub
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmTarotTell
    Inherits Form
End Class

' Issue "Spread: the Tarot viewer window, the reading window, the daily card"
Public Class FrmCardFullWindow
    Inherits Form
End Class

' Issue "GalraRen's existing windows do their jobs"
Public Class FrmCardLargeView
    Inherits Form
End Class

' Issue "GalraRen's existing windows do their jobs"
Module PendingCardLargeView
    Public Sub ShowCardImageInLargeViewForm(ByVal iCardNumber As Integer)
    End Sub
End Module

' Issue "GalraRen's existing windows do their jobs"
Public Class RichTextBoxEx
    Inherits RichTextBox
    Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
        Return charTo
    End Function
    Public Sub FormatRangeDone()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmTarotShuffle
    Inherits Form
    Public Sub CloseShuffleWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmOracleAnswers
    Inherits Form
    Public Sub CloseOracleAnswersWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmEmailMe
    Inherits Form
    Public Sub CloseEmailMeWindow()
    End Sub
End Class

' Issue "Shuffle, Oracle, Email and Update windows"
Public Class FrmUpdateQuarodor
    Inherits Form
    Public Sub CloseUpdateQuarodorWindow()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Element
    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Event ElementPainting As EventHandler(Of PaintEventArgs)
    Public Event ElementPainted As System.Windows.Forms.PaintEventHandler
    Public Property Name As String
    Public Property Angle As Single
    Public Property Color As Color
    Public Property Visible As Boolean
    Public Property ClockRadius As Single
    Public Property RelativeRadius As Single
    Public ReadOnly Property Radius As Single
        Get
            Return ClockRadius * RelativeRadius
        End Get
    End Property
    Public ReadOnly Property PivotalPoint As PointF
        Get
            Return New PointF(ClockRadius, ClockRadius)
        End Get
    End Property
    Public Sub New(ByVal name As String, ByVal angle As Single, ByVal col As Color, ByVal visible As Boolean, ByVal relativeRadius As Single, ByVal clockRadius As Single)
    End Sub
    Protected Overridable Sub OnPropertyChanged(ByVal e As PropertyChangedEventArgs)
    End Sub
    Protected Overridable Sub OnElementPainting(ByVal e As PaintEventArgs)
    End Sub
    Protected Overridable Sub OnElementPainted(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
    Public Sub Dispose()
    End Sub
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Hand
    Inherits Element
    Public Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Public Property Motion As HandMotion
    Public Property Value As Double
    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal width As Single, ByVal tail As Single, ByVal degreesPerUnit As Single)
        MyBase.New(name, 90.0F, Color.Black, True, relativeRadius, clockRadius)
    End Sub
    Public Sub UpdateBasePath()
    End Sub
    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class Marker
    Inherits Element
    Public Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal angle As Single, ByVal col As Color, ByVal width As Single, ByVal length As Single, Optional ByVal visible As Boolean = True)
        MyBase.New(name, angle, col, visible, relativeRadius, clockRadius)
    End Sub
    Public Sub UpdateBasePath()
    End Sub
    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class PaintAttributes
    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Property PaintObject As PaintObject
    Public Property PenWidth As Single
    Public Sub New(ByVal paintObject As PaintObject)
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class CustomElementEventArgs
    Inherits EventArgs
    Public Property CustomPath As GraphicsPath
    Public Sub Dispose()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class PaintEventArgs
    Public Property Graphics As Graphics
    Public Property Brush As Brush
    Public Sub New(ByVal g As Graphics, ByVal clip As Rectangle)
    End Sub
    Public Sub Dispose()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Public Class ElementArrayEditor
End Class

' Issue "The analog Clock control draws and runs"
Public Class ElementArrayConverter
End Class

' Issue "The analog Clock control draws and runs"
Partial Public Class Center
    Private Sub ToStar8()
    End Sub
    Private Sub ToOctagon()
    End Sub
End Class

' Issue "The analog Clock control draws and runs"
Partial Public Class Clock
    Private Sub SetClockRectangle()
    End Sub
End Class
