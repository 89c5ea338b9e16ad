''' <summary>
''' Holds one scanned file's data. Copies start empty: the constructors add nothing, so
''' NumberOfCopiesFound is 0 until AddCopyInfo is called.
''' </summary>
Friend Class CompFile

    Public PathFile As String                       ' Full path to the file.
    Public Path As String                           ' File path.
    Public FileName As String                       ' Name of the file.
    Public Version As String                        ' Version of the file.
    Public Size As String                           ' Size of the file.
    Public Duplicate As Boolean                     ' This file refers to a main CompFile.

    Private mFound As Boolean                       ' True if Copies was found and the structure filled.
    Private ReadOnly mCopies As New List(Of String) ' A collection with information about copies of this file.

    Private mAppl As Application

    Public Sub New(ByVal pAppl As Application, ByVal pFileName As String, ByVal pVersion As String, ByVal pSize As String, ByVal pPath As String)
        mAppl = pAppl
        FileName = pFileName
        Version = pVersion
        Size = pSize
        Path = pPath
    End Sub
    ''' <summary>
    ''' Leaves every public field Nothing; BuildFileList fills them in after construction.
    ''' </summary>
    Public Sub New(ByVal pAppl As Application)
        mAppl = pAppl
    End Sub

    ''' <summary>
    ''' Returns the number of references of the same file. (Including itself.)
    ''' </summary>
    Public ReadOnly Property NumberOfCopiesFound As Integer
        Get
            Return mCopies.Count
        End Get
    End Property
    ''' <summary>
    ''' If True it means that all data about this file has been collected.
    ''' </summary>
    Public Property Found As Boolean
        Get
            Return mFound
        End Get
        Set(value As Boolean)
            mFound = value
        End Set
    End Property
    ''' <summary>
    ''' Gets info about a copy of this file.
    ''' </summary>
    Public Function GetCopiesIndex(ByVal pIndex As Integer) As String
        ' An index outside 0 to NumberOfCopiesFound - 1 returns Nothing instead of throwing, so
        ' callers must check for Nothing.
        Try
            Return mCopies(pIndex)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds a copy of this file.
    ''' </summary>
    Public Sub AddCopyInfo(ByVal pPath As String)
        ' A failing Add is ignored, so NumberOfCopiesFound does not grow.
        Try
            mCopies.Add(pPath)
        Catch ex As Exception
        End Try
    End Sub

End Class
