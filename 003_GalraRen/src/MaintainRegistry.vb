' Creates or opens a subkey under the current user's registry hive and stores string values in it;
' WriteToRegistry expects the key RegCreateKey returns.
Option Strict Off
Option Explicit On 
Imports Microsoft.Win32
Public Class MaintainRegistry

    Public Function RegCreateKey(ByVal strkeytitle As String) As RegistryKey
        Dim masterKey As RegistryKey = Registry.CurrentUser
        ' CreateSubKey opens the key writable if it already exists, so repeated calls reuse it.
        Return masterKey.CreateSubKey(strkeytitle)
    End Function

    Public Sub WriteToRegistry(ByVal regSubKeyHandle As RegistryKey, ByVal strName As String, ByVal strValue As String)
        ' An existing value with the same name is overwritten.
        regSubKeyHandle.SetValue(strName, strValue)
    End Sub

End Class
