' Turns the file paths listed in a ListBox into CompFile records with path, name, version and
' size, and keeps them in mCompFiles for index-based retrieval. BuildFileList clears the stored
' list first, then walks the ListBox by selecting each row and reading its Text. It checks the
' AppMain Cancel flag on each pass and reports progress on the status bar, which is cleared in
' Finally.
Imports ElraVan.Common

Friend Class CompFileHandler

    Private mCompFiles As New List(Of CompFile)

    Private ReadOnly mAppl As Application
    Private ReadOnly mAM As AppMain

    Public Sub New(ByVal pAppl As Application, ByVal pAM As AppMain)
        mAppl = pAppl
        mAM = pAM
    End Sub

    ''' <summary>
    ''' Number of files in the CompFile collection.
    ''' </summary>
    Public ReadOnly Property CompFileCount As Integer
        Get
            Return mCompFiles.Count
        End Get
    End Property
    Public Sub ClearCompFileList()
        ' Replaces the list instead of clearing it, so records fetched earlier stay usable but are
        ' no longer counted.
        mCompFiles = New List(Of CompFile)
    End Sub
    Public Function GetCompFileIndex(ByVal pIndex As Integer) As CompFile
        Try
            Return mCompFiles(pIndex)
        Catch ex As Exception
            ' An out-of-range index yields Nothing instead of an exception, so callers must test
            ' the result.
            Return Nothing
        End Try
    End Function
    Public Sub AddCompFile(ByVal pCF As CompFile, ByVal pKey As String)
        Try
            mCompFiles.Add(pCF)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Collects version and size information about each file in the list.
    ''' </summary>
    Public Function BuildFileList(ByVal pFiles As ListBox) As Boolean
        Dim FVT As FileVerTools
        Dim i As Integer
        Dim tx As String
        Dim CF As CompFile
        Dim FVI As FileVersionInfo
        Try
            ' Stops repainting while rows are selected one by one, and EndUpdate in Finally
            ' restores it on every exit path.
            pFiles.BeginUpdate()
            FVT = New FileVerTools(mAppl, mAM)
            ClearCompFileList()
            If pFiles.Items.Count = 0 Then
                MsgBox("Please add some files to the list!", MsgBoxStyle.OkOnly)
                Return False
            End If
            For i = 0 To pFiles.Items.Count - 1
                If mAM.Cancel Then
                    Return False
                End If
                ' DoEvents keeps the form responsive and lets a Cancel click be processed, but
                ' only when BehaveNicely is Yes.
                If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' Selecting row i makes pFiles.Text return that row's text.
                pFiles.SelectedIndex = i
                tx = pFiles.Text
                If Left(tx, 1) = "[" And Right(tx, 1) = "]" Then
                    pFiles.Items.Clear()
                Else
                    mAM.UpdateStatusBar("Get info about: " & tx)
                    ' A bad path throws here, and the Catch reports it and ends the whole build
                    ' with False.
                    FVI = FileVersionInfo.GetVersionInfo(tx)
                    CF = New CompFile(mAppl)
                    CF.PathFile = tx
                    CF.Path = StringUtilities.RTrimText(StringUtilities.ExtractPath(tx), "\")
                    CF.FileName = StringUtilities.RTrimText(StringUtilities.ExtractFilename(tx), "\")
                    CF.Version = FVI.FileVersion
                    CF.Size = FVT.GetFileSize(tx)
                    ' Starts as not fully collected.
                    CF.Found = False
                    AddCompFile(CF, CStr(CompFileCount + 1))
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            Return False
        Finally
            mAM.UpdateStatusBar("")
            pFiles.EndUpdate()
        End Try
    End Function

End Class
