' Stand-in for the maker's ElraVan.Common library, which can't be had here. Written from
' FileVer's calls into it; only the members that FileVer calls. Keys are full paths such as
' "HKEY_CURRENT_USER\Software\ElraVan\FileVer" (Mono keeps HKCU in files under the home folder).
Public NotInheritable Class RegUtilities

    ''' <summary>
    ''' The value as text, or pDefault when the key or the value is missing.
    ''' </summary>
    Public Shared Function GetKeyValue(ByVal pKey As String, ByVal pValueName As String, ByVal pDefault As String) As String
        Dim lValue As Object = Microsoft.Win32.Registry.GetValue(pKey, pValueName, pDefault)
        If lValue Is Nothing Then Return pDefault
        Return lValue.ToString()
    End Function

    Public Shared Sub SetKeyValue(ByVal pKey As String, ByVal pValueName As String, ByVal pValue As String)
        Microsoft.Win32.Registry.SetValue(pKey, pValueName, pValue)
    End Sub

End Class
