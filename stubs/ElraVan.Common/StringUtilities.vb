' Stand-in for the maker's ElraVan.Common library, which can't be had here. Written from
' FileVer's calls into it; only the members that FileVer calls. Both "\" and "/" count as
' path separators, so paths work on Windows and under Mono.
Public NotInheritable Class StringUtilities

    Private Shared ReadOnly mSeparators() As Char = {"\"c, "/"c}

    ''' <summary>
    ''' The text after the last path separator.
    ''' </summary>
    Public Shared Function ExtractFilename(ByVal pPath As String) As String
        Return pPath.Substring(pPath.LastIndexOfAny(mSeparators) + 1)
    End Function

    ''' <summary>
    ''' The text up to and including the last path separator.
    ''' </summary>
    Public Shared Function ExtractPath(ByVal pPath As String) As String
        Return pPath.Substring(0, pPath.LastIndexOfAny(mSeparators) + 1)
    End Function

    ''' <summary>
    ''' The text with every trailing occurrence of pChars removed.
    ''' </summary>
    Public Shared Function RTrimText(ByVal pText As String, ByVal pChars As String) As String
        Do While pChars.Length > 0 AndAlso pText.EndsWith(pChars, StringComparison.Ordinal)
            pText = pText.Substring(0, pText.Length - pChars.Length)
        Loop
        Return pText
    End Function

    Public Shared Function ReplaceString(ByVal pText As String, ByVal pFind As String, ByVal pReplace As String) As String
        Return pText.Replace(pFind, pReplace)
    End Function

    ''' <summary>
    ''' How many times pSep occurs in pText, so its parts are numbered 0 to GetPosNum.
    ''' </summary>
    Public Shared Function GetPosNum(ByVal pText As String, ByVal pSep As String) As Integer
        Return SplitText(pText, pSep).Length - 1
    End Function

    ''' <summary>
    ''' The zero-based part pIndex of pText split on pSep; "" past the last part.
    ''' </summary>
    Public Shared Function GetPosSep(ByVal pText As String, ByVal pSep As String, ByVal pIndex As Integer) As String
        Dim lParts() As String = SplitText(pText, pSep)
        If pIndex < 0 OrElse pIndex >= lParts.Length Then Return String.Empty
        Return lParts(pIndex)
    End Function

    ''' <summary>
    ''' The path with the directory separator added when it ends in neither "\" nor "/".
    ''' </summary>
    Public Shared Function CheckPathEnding(ByVal pPath As String) As String
        If pPath.EndsWith("\") OrElse pPath.EndsWith("/") Then Return pPath
        Return pPath & IO.Path.DirectorySeparatorChar
    End Function

    Private Shared Function SplitText(ByVal pText As String, ByVal pSep As String) As String()
        Return pText.Split(New String() {pSep}, StringSplitOptions.None)
    End Function

End Class
