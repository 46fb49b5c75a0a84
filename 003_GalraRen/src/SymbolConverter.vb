' Lets the Windows Forms designer write a Symbol into generated code as a call to its
' thirteen-argument constructor, and shows it as its text. Because it inherits the expandable
' converter, the symbol's properties can be opened and edited in place.
Imports System.ComponentModel

<System.Diagnostics.DebuggerNonUserCode()> _
Public Class SymbolConverter
    Inherits ExpandableObjectConverter

#Region "Public"

    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
        ' Advertising InstanceDescriptor is what lets the designer ask this converter for
        ' constructor code.
        Return ((Equals(destinationType, GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor))) OrElse (MyBase.CanConvertTo(context, destinationType)))
    End Function

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
        If (destinationType Is Nothing) Then
            Throw New ArgumentNullException("destinationType")
        End If

        ' Nothing and subclasses of Symbol (by the exact type match) fall through to the base
        ' converter.
        If (value IsNot Nothing AndAlso value.GetType Is GetType(Symbol)) Then
            Dim symbol As Symbol = DirectCast(value, Symbol)

            If (destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor)) Then
                Dim idesc As System.ComponentModel.Design.Serialization.InstanceDescriptor = Nothing
                ' The argument array must follow this constructor's parameter order exactly; True
                ' marks the description complete, so no property assignments follow the
                ' constructor call.
                Dim ctor As System.Reflection.ConstructorInfo = GetType(Symbol).GetConstructor(New Type() {GetType(String), GetType(Single), GetType(String), GetType(Font), GetType(Color), GetType(Point), GetType(Integer), GetType(Boolean), GetType(Boolean), GetType(SymbolStyle), _
                        GetType(Single), GetType(Single), GetType(System.Drawing.Text.TextRenderingHint)})
                If Not (ctor Is Nothing) Then
                    idesc = New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, New Object() {symbol.Name, symbol.Angle, symbol.Text, symbol.Font, symbol.Color, symbol.Offset, symbol.Index, symbol.Visible, symbol.Upright, symbol.Style, _
                            symbol.ClockRadius, symbol.RelativeRadius, symbol.Rendering}, True)
                End If

                ' If the constructor lookup fails, the request falls through to the base
                ' converter.
                If Not (idesc Is Nothing) Then
                    Return idesc
                End If
            End If

            If (destinationType Is GetType(String)) Then
                ' A symbol whose text is "III" shows as Symbol: {III}.
                Return ("Symbol: {" & symbol.Text & "}")
            End If
        End If

        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function

#End Region

End Class
