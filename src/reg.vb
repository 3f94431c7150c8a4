''' <summary>
''' The program's settings, stored under HKEY_CURRENT_USER\registryKeyValue, one subkey a section.
''' </summary>
Public Module reg
    ' Set by frmMain.setRegistryAndPid before the first read.
    Public registryKeyValue As String

    ' Returns the stored value, or defaultValue where none is stored. The registry keeps Booleans
    ' as text, so a Boolean default reads them back as Boolean.
    Public Function registryRead(ByVal section As String, ByVal name As String, ByVal defaultValue As Object) As Object
        Dim value As Object = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & registryKeyValue & section, name, Nothing)

        If value Is Nothing Then Return defaultValue
        If TypeOf defaultValue Is Boolean Then Return CBool(value)
        Return value
    End Function

    Public Sub registryWrite(ByVal section As String, ByVal name As String, ByVal value As Object)
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & registryKeyValue & section, name, value)
    End Sub

    ' registryDelete(Nothing, Nothing) empties the program's whole key.
    Public Sub registryDelete(ByVal section As String, ByVal name As String)
        If section Is Nothing Then
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(registryKeyValue.TrimEnd("\"c), False)
            Exit Sub
        End If

        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(registryKeyValue & section, True)
            If key IsNot Nothing Then key.DeleteValue(name, False)
        End Using
    End Sub
End Module
