''' <summary>
''' Holds a path, search text and boolean option flags as plain public fields.
''' </summary>
Friend Class LocFileVerParam

    Public AllFiles As Boolean
    Public Path As String
    Public ShowFileInfo As Boolean
    Public OK As Boolean
    Public Search As String
    Public ForceOverwrite As Boolean

End Class
