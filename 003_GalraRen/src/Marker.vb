Imports System.Drawing.Drawing2D

''' <summary>
''' A clock marker: a line width pixels wide along the element's angle, running inward from Radius
''' by length times Radius, e.g. clock radius 100 and length 0.06 give a line from 94 to 100.
''' </summary>
<DebuggerNonUserCode()> _
Public Class Marker
    Inherits Element

    Friend Event CustomElementRequest As EventHandler(Of CustomElementEventArgs)
    Private _basePath As GraphicsPath
    Private _width As Single
    Private _length As Single

    Public Sub New(ByVal name As String, ByVal clockRadius As Single, ByVal relativeRadius As Single, ByVal angle As Single, ByVal col As Color, ByVal width As Single, ByVal length As Single, Optional ByVal visible As Boolean = True)
        MyBase.New(name, angle, col, visible, relativeRadius, clockRadius)
        _width = width
        _length = length
        ' Empty until the clock calls UpdateBasePath.
        _basePath = New GraphicsPath
    End Sub

    Friend Sub Paint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me.Visible Then
            Dim pe As New PaintEventArgs(e.Graphics, e.ClipRectangle)
            OnElementPainting(pe)
            pe.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            If Not (pe.Brush Is Nothing) Then
                Dim markerPen As New Pen(pe.Brush, _width)
                pe.Graphics.DrawPath(markerPen, Me._basePath)
                markerPen.Dispose()
            Else
                Dim pen As New Pen(Me.Color, _width)
                pe.Graphics.DrawPath(pen, Me._basePath)
                pen.Dispose()
            End If
            pe.Dispose()
            OnElementPainted(e)
        End If
    End Sub

    'Updates the base path
    Protected Friend Sub UpdateBasePath()
        Me._basePath.Reset()
        Dim rad As Double = Me.Angle * Math.PI / 180
        Me._basePath.AddLine(Clock.GetPoint(Me.PivotalPoint, rad, Me.Radius * (1 - _length)), _
            Clock.GetPoint(Me.PivotalPoint, rad, Me.Radius))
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
        ' The path follows the marker's angle and length.
        If e.PropertyName = "Angle" OrElse e.PropertyName = "RelativeRadius" OrElse e.PropertyName = "ClockRadius" Then
            UpdateBasePath()
        End If
        MyBase.OnPropertyChanged(e)
    End Sub

End Class
