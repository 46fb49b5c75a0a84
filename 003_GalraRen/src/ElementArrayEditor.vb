''' <summary>
''' Design-time support for the clock's Marker and Symbol arrays (BigMarkers, SmallMarkers,
''' Symbols): the properties window shows them as an expandable array and edits their entries
''' in the collection editor.
''' </summary>
Public Class ElementArrayEditor
    Inherits System.ComponentModel.Design.ArrayEditor

    Public Sub New(ByVal type As Type)
        MyBase.New(type)
    End Sub

End Class

Public Class ElementArrayConverter
    Inherits System.ComponentModel.ArrayConverter
End Class
