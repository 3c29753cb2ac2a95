'Stand-in for the Windows Script Host's WScript.Shell COM object, which this machine lacks:
'CreateObject("WScript.Shell") makes this class, and it hands RegRead, RegWrite and RegDelete
'on to Microsoft.Win32.Registry (under Mono the registry is kept in ~/.mono/registry).
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell
    'Splits "HKEY_CURRENT_USER\key\value" into the key's full name and the value's name.
    Private Shared Function KeyName(ByVal name As String, ByRef valueName As String) As String
        valueName = name.Substring(name.LastIndexOf("\") + 1)
        Return name.Substring(0, name.LastIndexOf("\"))
    End Function

    Public Function RegRead(ByVal name As String) As Object
        Dim valueName As String = Nothing
        Dim value As Object = Microsoft.Win32.Registry.GetValue(KeyName(name, valueName), valueName, Nothing)
        If value Is Nothing Then Throw New System.IO.FileNotFoundException("Unable to open registry key """ & name & """ for reading.")
        Return value
    End Function

    Public Sub RegWrite(ByVal name As String, ByVal value As Object, ByVal type As String)
        Dim valueName As String = Nothing
        Microsoft.Win32.Registry.SetValue(KeyName(name, valueName), valueName, value)
    End Sub

    Public Sub RegDelete(ByVal name As String)
        Dim valueName As String = Nothing
        Dim key As String = KeyName(name, valueName)
        Using subKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key.Substring(key.IndexOf("\") + 1), True)
            subKey.DeleteValue(valueName)
        End Using
    End Sub
End Class
