''' <summary>
''' A settings file of [sections] holding key=value lines. Sections and keys are found by name,
''' ignoring case; names may contain spaces.
''' </summary>
Public Class INIFile

    Private ReadOnly sections As New List(Of INISection)

    Public Class INISection
        Public ReadOnly Name As String
        Friend ReadOnly Keys As New List(Of INIKey)

        Public Class INIKey
            Public ReadOnly Name As String
            Public value As String = ""

            Public Sub New(ByVal strName As String)
                Name = strName
            End Sub
        End Class

        Public Sub New(ByVal strName As String)
            Name = strName
        End Sub

        ' The key of that name, or Nothing.
        Public Function GetKey(ByVal strName As String) As INIKey
            Return Keys.Find(Function(k) String.Equals(k.Name, strName, StringComparison.OrdinalIgnoreCase))
        End Function

        ' The key of that name, made when it is missing.
        Public Function AddKey(ByVal strName As String) As INIKey
            Dim objKey As INIKey = GetKey(strName)
            If objKey Is Nothing Then
                objKey = New INIKey(strName)
                Keys.Add(objKey)
            End If
            Return objKey
        End Function
    End Class

    ' The section of that name, or Nothing.
    Public Function GetSection(ByVal strName As String) As INISection
        Return sections.Find(Function(s) String.Equals(s.Name, strName, StringComparison.OrdinalIgnoreCase))
    End Function

    ' The section of that name, made when it is missing.
    Public Function AddSection(ByVal strName As String) As INISection
        Dim objSection As INISection = GetSection(strName)
        If objSection Is Nothing Then
            objSection = New INISection(strName)
            sections.Add(objSection)
        End If
        Return objSection
    End Function

    ''' <summary>
    ''' Reads the file; a missing file leaves the settings empty. Lines before the first section
    ''' and lines without "=" are skipped.
    ''' </summary>
    Public Sub LoadINI(ByVal strFilePath As String)
        sections.Clear()
        If Not IO.File.Exists(strFilePath) Then Exit Sub
        Dim objSection As INISection = Nothing
        For Each strLine As String In IO.File.ReadAllLines(strFilePath)
            strLine = strLine.Trim()
            If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                objSection = AddSection(strLine.Substring(1, strLine.Length - 2))
            ElseIf objSection IsNot Nothing AndAlso strLine.Contains("=") Then
                Dim iEquals As Integer = strLine.IndexOf("="c)
                objSection.AddKey(strLine.Substring(0, iEquals).Trim()).value = strLine.Substring(iEquals + 1).Trim()
            End If
        Next
    End Sub

    Public Sub SaveINI(ByVal strFilePath As String)
        Dim strText As New System.Text.StringBuilder
        For Each objSection As INISection In sections
            strText.AppendLine("[" & objSection.Name & "]")
            For Each objKey As INISection.INIKey In objSection.Keys
                strText.AppendLine(objKey.Name & "=" & objKey.value)
            Next
            strText.AppendLine()
        Next
        IO.File.WriteAllText(strFilePath, strText.ToString())
    End Sub

End Class
