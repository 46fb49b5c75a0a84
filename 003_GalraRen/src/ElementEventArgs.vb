Imports System.Drawing.Drawing2D

''' <summary>
''' Inside GalraRen this name stands for the clock's own paint arguments: the Windows Forms ones
''' plus a Brush that ElementPainting handlers may set. An element paints with that brush, or
''' with its Color while the brush is Nothing; the handler keeps ownership of the brush.
''' </summary>
Public Class PaintEventArgs
    Inherits System.Windows.Forms.PaintEventArgs

    Public Sub New(ByVal g As Graphics, ByVal clip As Rectangle)
        MyBase.New(g, clip)
    End Sub

    Public Property Brush() As Brush

End Class

''' <summary>
''' Carries the path a CustomElementRequest handler supplies for an element of Custom style.
''' The element copies the path and then disposes it through Dispose.
''' </summary>
Public Class CustomElementEventArgs
    Inherits EventArgs

    Public Property CustomPath() As GraphicsPath

    Public Sub Dispose()
        If Not (Me.CustomPath Is Nothing) Then
            Me.CustomPath.Dispose()
        End If
    End Sub

End Class
