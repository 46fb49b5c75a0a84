''' <summary>
''' Opens the program's help file, which lies in the program's folder.
''' </summary>
Module helpfunctions

    Public Sub ShowQuarodorFullHelpFile(ByVal owner As Form)
        Dim StrHelpFile As String
        StrHelpFile = AddPathSep(Application.StartupPath)

        Help.ShowHelp(owner, StrHelpFile & "WeldaVio Quarodor Oracle help.chm")
    End Sub

End Module
