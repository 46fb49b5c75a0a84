Imports System.ComponentModel

''' <summary>
''' How an element's path is painted: filled with a brush, or outlined with a pen of PenWidth.
''' Changes are raised as PropertyChanged, which the owning element passes on to the clock.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
<DebuggerNonUserCode()> _
Public Class PaintAttributes

    Public Event PropertyChanged As PropertyChangedEventHandler

    Private _paintObject As PaintObject
    Private _penWidth As Single = 1.0F

    Public Sub New(ByVal paintObject As PaintObject)
        _paintObject = paintObject
    End Sub

    <Description("Indicates whether the element is filled with a brush or outlined with a pen.")> _
    Public Property PaintObject() As PaintObject
        Get
            Return _paintObject
        End Get
        Set(ByVal value As PaintObject)
            If _paintObject <> value Then
                _paintObject = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("PaintObject"))
            End If
        End Set
    End Property

    <DefaultValue(1.0F), _
     Description("Indicates the pen's width when the element is outlined.")> _
    Public Property PenWidth() As Single
        Get
            Return _penWidth
        End Get
        Set(ByVal value As Single)
            If _penWidth <> value Then
                _penWidth = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("PenWidth"))
            End If
        End Set
    End Property

End Class
