' Picture box carrying one tarot card's placement number, position, texts, zoom link and opened
' state as public fields; the numeric fields start at zero and the flag at False.
Imports System.Windows.Forms

Public Class TarotCard
    Inherits System.Windows.Forms.PictureBox

    Public xPos As Integer = Nothing
    Public yPos As Integer = Nothing
    Public iCardPlacementNumber As Integer = Nothing
    Public strCardTitle As String = ""
    Public strCardReading As String = ""
    Public strCardHiddenAdvice As String = ""
    Public strToolTipText As String = ""
    Public LinkLabelZoom As LinkLabel = New LinkLabel()
    Public isOpened As Boolean = Nothing


End Class
