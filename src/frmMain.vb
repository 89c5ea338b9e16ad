' Main window that collects a list of file paths and runs version lookups, location searches,
' updates and path-part searches over it. Paths enter lstFiles through the Add Files and Add
' Folder dialogs, drag and drop, or Ctrl+V pasting; folders, dropped items and pasted lines are
' passed to FileVerTools, and only the Add Files dialog adds to lstFiles here directly. Each of
' the four Tools commands resets the shared m_AM.Cancel flag, disables the menus, writes a bold
' start line, and in its Finally block writes Finished and re-enables the menus. Closing the form
' or choosing Exit sets m_AM.Cancel to True. The three search commands share the last path and
' search text, so each dialog reopens with the values last confirmed with OK.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports ElraVan.Common

Friend Class frmMain

    Private m_Appl As Application
    ''' <summary>
    ''' Holds the Cancel flag: the Tools commands set it to False when they start, closing the form
    ''' sets it to True, and the Add Files loop stops when it is True.
    ''' </summary>
    Private m_AM As AppMain
    ''' <summary>
    ''' Built in the constructor from m_Appl and m_AM; it does the adding of trees and pasted paths,
    ''' the output of versions, and the searches and updates.
    ''' </summary>
    Private m_FVT As FileVerTools
    ''' <summary>
    ''' Last path and search text confirmed with OK in any of the three search dialogs; each dialog
    ''' starts from these, so they stay in step across all three commands.
    ''' </summary>
    Private m_strLastSearchPath As String = String.Empty
    Private m_strLastSearchString As String = String.Empty

    Public Sub New(ByVal objA As Application, ByVal objAM As AppMain)
        MyBase.New()

        InitializeComponent()

        ' The collaborators are assigned after InitializeComponent, and m_FVT is created last
        ' because its constructor takes both of them.
        m_Appl = objA
        m_AM = objAM
        m_FVT = New FileVerTools(m_Appl, m_AM)

    End Sub


    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated is raised each time the form regains focus; this Static flag keeps its value
        ' for the form's lifetime, so the background version check is started only on the first
        ' activation.
        Static blnAlreadyLoaded As Boolean

        If blnAlreadyLoaded = False Then
            blnAlreadyLoaded = True

            Try

                Cursor.Current = Cursors.WaitCursor
                ' DoEvents gives the wait cursor a chance to be shown before the thread is
                ' created.
                System.Windows.Forms.Application.DoEvents()

                Dim vcCheck As VersionCheck
                Dim thCheck As Threading.Thread

                vcCheck = New VersionCheck
                thCheck = New Threading.Thread(AddressOf vcCheck.ScheduleCheckNewVersion)
                ' As a background thread it does not keep the process alive once the main form
                ' closes and the foreground threads end.
                thCheck.IsBackground = True
                thCheck.Start()

            Finally

                Cursor.Current = Cursors.Default

            End Try
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim vcCheck As New VersionCheck
        ' The menu check mark starts from the monthly-check setting that VersionCheck reports, and
        ' the Click handler below toggles that same setting.
        mnuToolsCheckForUpdatesEveryMonth.Checked = vcCheck.GetMonthlyVersionCheck(False)

    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Setting Cancel here lets the Add Files loop stop at its next item if the form closes
        ' while it runs.
        m_AM.Cancel = True
    End Sub


    Private Sub lstFiles_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFiles.KeyUp


        Select Case e.KeyCode
            Case Keys.Delete
                RemoveSelectedFileListItem()
            Case Keys.V
                ' Only Ctrl+V pastes; a plain V key press on the list does nothing.
                If e.Control = True Then
                    PasteTextToList()
                End If
        End Select

    End Sub

    Private Sub PasteTextToList()
        Dim strTextToLook As String = String.Empty
        Dim strFileToAdd As String = String.Empty
        Dim idxChar As Integer

        Try
            ' Menus and the list stay disabled until Finally, which also runs after the Exit Sub
            ' below, so they are re-enabled on both success and failure.
            EnableMenus(False)
            lstFiles.BeginUpdate()
            strTextToLook = Clipboard.GetText()

            'remove tabs
            strTextToLook = StringUtilities.ReplaceString(strTextToLook, ControlChars.Tab, "")

            ' The loop walks the clipboard text piece by piece with CrLf as the separator, after
            ' tabs were removed; each piece is trimmed and blank pieces are skipped, so blank
            ' lines and lines that held only tabs and spaces add nothing.
            For idxChar = 0 To StringUtilities.GetPosNum(strTextToLook, ControlChars.CrLf)
                strFileToAdd = Trim(StringUtilities.GetPosSep(strTextToLook, ControlChars.CrLf, idxChar))
                If (strFileToAdd <> "") = True Then
                    m_FVT.AddToFileList(strFileToAdd)
                End If
            Next
            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            lstFiles.EndUpdate()
            EnableMenus(True)
        End Try

    End Sub
    Private Sub lstFiles_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragEnter

        ' Only file-drop data gets the Link effect; for any other data Effect stays as set by the
        ' framework, which leaves the drop refused.
        If Not (e.Data.GetData(DataFormats.FileDrop, False)) Is Nothing Then
            e.Effect = DragDropEffects.Link
        End If

    End Sub

    Private Sub lstFiles_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragDrop
        Dim idxFile As Integer
        Dim Files() As String

        Try
            Cursor = Cursors.WaitCursor
            EnableMenus(False)

            ' Each dropped entry is passed to AddTree, the same call AddFolder uses for a chosen
            ' folder.
            Files = CType(e.Data.GetData(DataFormats.FileDrop), String())

            lstFiles.BeginUpdate()

            For idxFile = 0 To Files.Length - 1
                m_FVT.AddTree(Files(idxFile))
            Next

            ' The status bar is cleared after the whole drop has been processed.
            m_Appl.AM.UpdateStatusBar("")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            lstFiles.EndUpdate()
            EnableMenus(True)
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub RemoveSelectedFileListItem()
        ' SelectedIndex is -1 when no row is selected, in which case nothing is removed.
        If (lstFiles.SelectedIndex <> -1) = True Then
            lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
        End If
    End Sub

    Private Sub mnuContext_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContext.Opening
        ' Before the context menu opens, the row under the mouse is selected so Remove File acts
        ' on the row the user right-clicked rather than on an earlier selection.
        SelectFileListItem()
    End Sub

    Private Sub mnuFileClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClearAll.Click
        ClearAll()
    End Sub

    Private Sub mnuContextClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextClear.Click
        ClearFileList()
    End Sub

    Private Sub mnuContextRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextRemoveFile.Click
        RemoveSelectedFileListItem()
    End Sub

    Private Sub mnuContextAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddFiles.Click
        AddFiles()
    End Sub

    Private Sub mnuFileAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileAddFiles.Click
        AddFiles()
    End Sub

    Private Sub mnuContextAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddFolder.Click
        AddFolder()
    End Sub

    Private Sub mnuFilesAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilesAddFolder.Click
        AddFolder()
    End Sub

    Private Sub mnuContextOutputClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextOutputClear.Click
        ClearOutput()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        m_AM.Cancel = True
        Me.Close()
    End Sub

    Private Sub mnuToolGetVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolGetVersion.Click
        GetVersionsForFilesInTheList()
    End Sub

    Private Sub mnuToolLocFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolLocFiles.Click
        SearchForOtherInstancesOfFilesInTheList()
    End Sub

    Private Sub mnuToolsUpdFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsUpdFiles.Click
        UpdateOtherInstancesWithFilesInTheList()
    End Sub

    Private Sub mnuToolSearchFor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolSearchFor.Click
        SearchForAnyPartOfThePath()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        About()
    End Sub

    Private Sub mnuToolsCheckForUpdatesEveryMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsCheckForUpdatesEveryMonth.Click

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The check mark is toggled first and then saved, so the stored value is always the
            ' state now shown on the menu.
            mnuToolsCheckForUpdatesEveryMonth.Checked = Not mnuToolsCheckForUpdatesEveryMonth.Checked

            Dim vcCheck As New VersionCheck
            vcCheck.SetMonthlyVersionCheck(mnuToolsCheckForUpdatesEveryMonth.Checked)

        Catch Ex As Exception
            ' The message is prefixed with the form's type name and this method's name.
            MsgBox(String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodBase.GetCurrentMethod.Name, Ex.Message))
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub mnuToolsCheckForUpdatesNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsCheckForUpdatesNow.Click

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim vcCheck As New VersionCheck
            vcCheck.CheckNewVersion()

        Catch Ex As Exception
            MsgBox(String.Format("{0}.{1}: {2}", Me.GetType.FullName, System.Reflection.MethodBase.GetCurrentMethod.Name, Ex.Message))
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub AddFiles()
        Dim Dlog As OpenFileDialog
        Dim FileName As String

        Try
            Cursor.Current = Cursors.WaitCursor

            EnableMenus(False)

            Dlog = New OpenFileDialog
            With Dlog
                .ShowReadOnly = True
                .CheckFileExists = True
                .CheckPathExists = True
                .Multiselect = True
                .Title = "Select files"
            End With

            ' Unlike AddFolder and drag and drop, these file names go straight into lstFiles
            ' without passing through FileVerTools.
            If (Dlog.ShowDialog = DialogResult.OK) = True Then
                Try
                    'disable drawing while updating
                    lstFiles.BeginUpdate()
                    For Each FileName In Dlog.FileNames
                        ' Leaving with Exit Sub still runs both Finally blocks, so drawing is
                        ' resumed and the menus are re-enabled.
                        If m_AM.Cancel = True Then Exit Sub
                        lstFiles.Items.Add(FileName)
                    Next FileName
                Finally
                    lstFiles.EndUpdate()
                End Try
            End If
            Exit Sub

        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally
            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub AddFolder()
        Dim fdDialog As FolderBrowserDialog

        Try
            Cursor.Current = Cursors.WaitCursor

            EnableMenus(False)

            fdDialog = New FolderBrowserDialog
            If (fdDialog.ShowDialog = DialogResult.OK) = True Then
                Try
                    'disable drawing while updating
                    lstFiles.BeginUpdate()

                    ' The whole chosen folder goes to AddTree; BeginUpdate above keeps the list
                    ' from redrawing once per added entry.
                    m_FVT.AddTree(fdDialog.SelectedPath)

                Finally
                    'enable drawing and force repaint
                    lstFiles.EndUpdate()
                End Try
            End If
            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub SelectFileListItem()
        Dim pt As Point    ' Position of the mouse pointer
        Dim pt2 As Point    ' Position of the control relative to parent window 
        Dim Item As Integer    ' ListBox Item The Mouse is over

        Try
            pt = MousePosition  ' Get the mouse position
            ' MousePosition is in screen coordinates; PointToClient converts it into lstFiles
            ' coordinates for IndexFromPoint.
            pt2 = lstFiles.PointToClient(pt) ' Turn it into co-ordinates the ListBox can understand
            Item = lstFiles.IndexFromPoint(pt2) ' Get The mouse is over
            ' IndexFromPoint returns -1 when the pointer is below the last row; -1 is always less
            ' than Count, so the selection is cleared. For example, with 3 rows, pointing at the
            ' second row selects index 1, while pointing below the rows sets index -1 and Remove
            ' File then does nothing. Any exception is ignored.
            If lstFiles.Items.Count > Item Then
                lstFiles.SelectedIndex = Item ' Select the item the mouse is over
            End If

        Catch Ex As Exception

        End Try
    End Sub

    Private Sub About()
        Dim frmAbout As New frmAbout(Me)

        frmAbout.ShowDialog()
        ' A form shown with ShowDialog is not disposed when closed, so it is disposed here
        ' explicitly.
        frmAbout.Dispose()

    End Sub

    Private Sub ClearFileList()
        lstFiles.Items.Clear()
    End Sub

    Private Sub ClearOutput()
        txtOut.Text = ""
    End Sub

    Private Sub ClearAll()
        ClearFileList()
        ClearOutput()
    End Sub

    Private Sub GetDrivesInfo()

        Cursor.Current = Cursors.WaitCursor

        ' Writes the file system list built by FileVerTools to the output, followed by a blank
        ' line as a separator.
        m_Appl.AM.AddOutputText(m_FVT.ShowFileSystemList)
        m_Appl.AM.AddOutputText("")

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Turns the add, clear and Tools menu items and the file list on or off together during long
    ''' operations; Exit is not among them, so the user can still close the form and set Cancel.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub EnableMenus(ByVal p_blnEnable As Boolean)

        Try
            mnuContextAddFiles.Enabled = p_blnEnable
            mnuContextAddFolder.Enabled = p_blnEnable
            mnuContextClear.Enabled = p_blnEnable
            mnuContextOutputClear.Enabled = p_blnEnable

            mnuFileAddFiles.Enabled = p_blnEnable
            mnuFilesAddFolder.Enabled = p_blnEnable
            mnuFileClearAll.Enabled = p_blnEnable

            mnuToolGetVersion.Enabled = p_blnEnable
            mnuToolLocFiles.Enabled = p_blnEnable
            mnuToolsUpdFiles.Enabled = p_blnEnable
            mnuToolSearchFor.Enabled = p_blnEnable

            lstFiles.Enabled = p_blnEnable

        Catch Ex As Exception

        End Try

    End Sub

    Private Sub GetVersionsForFilesInTheList()
        Dim ccfCurCompFile As CompFile
        Dim cfCompFiles As CompFileHandler
        Dim idxCompFileList As Integer

        Try
            Cursor.Current = Cursors.WaitCursor
            ' Cancel is reset to False so a True value left from an earlier run does not stop this
            ' one.
            m_AM.Cancel = False

            EnableMenus(False)
            m_Appl.AM.AddBoldOutputText("Start getting version of files " & Now() & ControlChars.CrLf)

            cfCompFiles = New CompFileHandler(m_Appl, m_AM)
            ' When BuildFileList fails, Exit Sub still runs Finally, so Finished is written and
            ' the menus come back.
            If cfCompFiles.BuildFileList(lstFiles) = False Then Exit Sub

            For idxCompFileList = 0 To cfCompFiles.CompFileCount - 1
                ' With BehaveNicely set, DoEvents runs once per file so the window repaints and
                ' menu clicks such as Exit are handled during a long list.
                If m_Appl.PR.BehaveNicely = Properties.YesNo.Yes Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                ccfCurCompFile = cfCompFiles.GetCompFileIndex(idxCompFileList)
                m_FVT.DisplayCompFile(ccfCurCompFile, False)
            Next

            m_Appl.AM.AddOutputText("")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_Appl.AM.AddBoldOutputText("Finished")
            m_Appl.AM.AddOutputText("")
            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub SearchForOtherInstancesOfFilesInTheList()
        Dim cfCompFiles As CompFileHandler
        Dim frmLocFiles As frmLocFileVer
        Dim objParam As LocFileVerParam

        Try
            Cursor.Current = Cursors.WaitCursor
            m_AM.Cancel = False

            EnableMenus(False)
            m_Appl.AM.AddBoldOutputText("Start search for files " & Now() & ControlChars.CrLf)

            'check if user inserted files
            If lstFiles.Items.Count = 0 Then
                MsgBox("Please add some files to the list!")
                Exit Sub
            End If

            objParam = New LocFileVerParam
            With objParam
                .Path = m_strLastSearchPath
                .Search = m_strLastSearchString
            End With

            'Get info about the search
            frmLocFiles = New frmLocFileVer(m_Appl, frmLocFileVer.Mode.LocateFilesVersions, objParam)
            frmLocFiles.ShowDialog()
            frmLocFiles.Dispose()
            ' OK is read back from objParam after the dialog closes; Cancel or closing the dialog
            ' skips the search and leaves the remembered path and search text unchanged.
            If objParam.OK = True Then
                With objParam
                    m_strLastSearchPath = .Path
                    m_strLastSearchString = .Search
                End With
                ' The handler is built from the current lstFiles items just before the search, so
                ' edits made to the list before this point are included.
                cfCompFiles = New CompFileHandler(m_Appl, m_AM)

                If cfCompFiles.BuildFileList(lstFiles) = False Then Exit Sub
                m_Appl.AM.AddBoldOutputText("Search in: " & objParam.Path & ControlChars.CrLf)
                m_Appl.AM.AddBoldOutputText("Get info about the files...")
                m_FVT.GetAllVersions(cfCompFiles, objParam)

            End If

            m_Appl.AM.AddOutputText("")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_Appl.AM.AddBoldOutputText("Finished")
            m_Appl.AM.AddOutputText("")
            m_Appl.AM.UpdateStatusBar("")

            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub UpdateOtherInstancesWithFilesInTheList()
        Dim cfCompFiles As CompFileHandler
        Dim frmLocFiles As frmLocFileVer
        Dim objParam As LocFileVerParam

        Try
            Cursor.Current = Cursors.WaitCursor
            m_AM.Cancel = False

            EnableMenus(False)
            m_Appl.AM.AddBoldOutputText("Start update of files " & Now() & ControlChars.CrLf)

            'check if user inserted files
            If lstFiles.Items.Count = 0 Then
                MsgBox("Please add some files to the list!")
                Exit Sub
            End If

            objParam = New LocFileVerParam
            With objParam
                .Path = m_strLastSearchPath
                .Search = m_strLastSearchString
            End With

            'Get info about the search
            frmLocFiles = New frmLocFileVer(m_Appl, frmLocFileVer.Mode.UpdateFilesVersions, objParam)
            frmLocFiles.ShowDialog()
            frmLocFiles.Dispose()

            ' As in the search command, the remembered values are updated only on OK, and they are
            ' saved before the confirmation below, so answering No still keeps them for next time.
            If objParam.OK = True Then
                With objParam
                    m_strLastSearchPath = .Path
                    m_strLastSearchString = .Search
                End With

                ' A second Yes/No confirmation is required here because this command updates
                ' files, while the other commands only read.
                If MsgBox("Are you sure you want to update files?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

                cfCompFiles = New CompFileHandler(m_Appl, m_AM)

                ' The file list is built only after the user confirms, so a refusal does nothing
                ' to the files.
                If cfCompFiles.BuildFileList(lstFiles) = False Then Exit Sub
                m_Appl.AM.AddBoldOutputText("Search in: " & objParam.Path & ControlChars.CrLf)
                m_Appl.AM.AddBoldOutputText("Get info about the files...")
                m_FVT.UpdateAllVersions(cfCompFiles, objParam)

            End If

            m_Appl.AM.AddOutputText("")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_Appl.AM.AddBoldOutputText("Finished")
            m_Appl.AM.AddOutputText("")
            m_Appl.AM.UpdateStatusBar("")

            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub SearchForAnyPartOfThePath()
        Dim frmLoc As frmLocFileVer
        Dim objParam As LocFileVerParam

        Try
            Cursor.Current = Cursors.WaitCursor
            m_AM.Cancel = False

            EnableMenus(False)
            m_Appl.AM.AddBoldOutputText("Start search for part of path " & Now() & ControlChars.CrLf)

            ' This command searches by path text only, so unlike the two commands above it does
            ' not check the file list or build a CompFileHandler.
            objParam = New LocFileVerParam
            With objParam
                .Path = m_strLastSearchPath
                .Search = m_strLastSearchString
            End With

            'Get info about the search
            frmLoc = New frmLocFileVer(m_Appl, frmLocFileVer.Mode.PathPartSearch, objParam)
            frmLoc.ShowDialog()
            frmLoc.Dispose()
            If objParam.OK = True Then
                With objParam
                    m_strLastSearchPath = .Path
                    m_strLastSearchString = .Search
                End With

                m_Appl.AM.AddBoldOutputText("Search in: " & objParam.Path)
                m_Appl.AM.AddBoldOutputText("Search for: " & objParam.Search & ControlChars.CrLf)

                ' The search text is trimmed and double spaces are replaced with single ones
                ' before searching. For example, "  my  dir " becomes "my  dir" after Trim and
                ' then "my dir".
                m_FVT.SearchForString(StringUtilities.ReplaceString(Trim(objParam.Search), "  ", " "), objParam.Path)
                m_Appl.AM.AddOutputText("")

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            m_Appl.AM.AddBoldOutputText("Finished")
            m_Appl.AM.AddOutputText("")
            m_Appl.AM.UpdateStatusBar("")

            EnableMenus(True)
            Cursor.Current = Cursors.Default
        End Try

    End Sub


End Class
