Imports System.Text.RegularExpressions
Imports System.Environment
Imports System.IO

Module regexfunctions
    ''' <summary>
    ''' Builds a new Regex on every call with Multiline set, so ^ and $ in a pattern match at each
    ''' line break as well as at the ends of the text. An invalid pattern throws ArgumentException.
    ''' </summary>
    Public Function RegExReplace(ByVal Str As String, _
                                 ByVal Pattern As String, _
                                 ByVal Replacement As String) As String

        ' This function allows you to replace a regular expression
        ' matched item in a string with some other value.

        Dim Reg As New Regex(Pattern, RegexOptions.Multiline)
        Dim strNewValue As String

        ' Return just replaced string.
        strNewValue = Reg.Replace(Str, Replacement)
        Reg = Nothing

        Return strNewValue

    End Function
    ''' <summary>
    ''' Two passes, in this order: first every character outside U+0000 to U+007F is dropped, then
    ''' the listed punctuation. Letters, digits, whitespace, period, comma, !, ? and backslash
    ''' survive both. Example: "Tower (XVI) – ça" becomes "Tower XVI  a".
    ''' </summary>
    Public Function RemoveNonAsciiCharactersFromText(ByVal strText As String) As String
        Dim strPattern As String
        strPattern = "[^\u0000-\u007F]"
        Dim strNewText As String
        strNewText = RegExReplace(strText, strPattern, "")
        ' Chr(34) adds the double quote to the character class.
        strPattern = "[:\/*" & Chr(34) & "'()\[\]\{\}\;\`\~\@\#\$\%\^\&\*\+\-\<\>\|\=_]"
        strNewText = RegExReplace(strNewText, strPattern, "")

        Return strNewText
    End Function
    'Returns true if string only consists of ascii characters
    Public Function IsValidAsciiTextString(ByVal strText As String) As Boolean
        ' The * quantifier lets the empty string match, so "" returns True. Passing Nothing throws
        ' ArgumentNullException.
        If Regex.IsMatch(strText, "^[-\w`~!@#$%^&amp;*\(\)+={}|\[\]\\:&quot;;'&lt;&gt;?,.\/ \r\n\t]*$") Then
            Return True
        End If
        Return False
    End Function
    Public Function ConvertAllTabsToSpaces(ByVal strText As String) As String
        ' Each tab becomes four spaces.
        Return RegExReplace(strText, "\t", "    ")
    End Function
    ' True when the regular expression strPattern matches anywhere in strText.
    Public Function InStringIsMatch(ByVal strText As String, ByVal strPattern As String) As Boolean
        Return Regex.IsMatch(strText, strPattern)
    End Function
    Public Function Regex_CheckForPatternString(ByVal strText As String, ByVal strPattern As String) As Boolean
        Return Regex.IsMatch(strText, strPattern)
    End Function
End Module
