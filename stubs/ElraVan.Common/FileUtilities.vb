' Stand-in for the maker's ElraVan.Common library, which can't be had here. Written from
' FileVer's calls into it; only the members that FileVer calls.
Public Class FileUtilities

    ''' <summary>
    ''' Copies pSource over pDestination. True on success, False when the copy fails, as for a
    ''' file copied onto itself, which Mono's File.Copy would empty before it fails.
    ''' </summary>
    Public Function CopyFile(ByVal pSource As String, ByVal pDestination As String) As Boolean
        Try
            If IO.Path.GetFullPath(pSource) = IO.Path.GetFullPath(pDestination) Then Return False
            IO.File.Copy(pSource, pDestination, True)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
