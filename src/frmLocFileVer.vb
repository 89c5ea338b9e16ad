''' <summary>
''' A dialog collects a folder path, an optional search string and check-box options for one of
''' three modes, and writes them back into the LocFileVerParam object the caller passed in. The
''' constructor clears OK, and Load calls Init to hide controls and set captions for the chosen
''' mode. Only a completed OK click fills the parameter fields and sets OK to True, so Cancel or
''' closing the window leaves OK False. The path can be typed, picked from a folder browser or
''' dropped onto the text box.
''' </summary>
Friend Class frmLocFileVer
    Inherits System.Windows.Forms.Form

    Private m_Param As LocFileVerParam
    Private m_Appl As Application

    Public Enum Mode
        LocateFilesVersions = 0
        PathPartSearch = 1
        ''' <summary>
        ''' With no explicit value, UpdateFilesVersions follows PathPartSearch and equals 2.
        ''' </summary>
        UpdateFilesVersions
    End Enum


    Private m_Mode As Mode


    Public Sub New(ByVal p_Appl As Application, ByVal p_intParamMode As Mode, ByVal p_lfvParam As LocFileVerParam)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_Appl = p_Appl
        ' The mode must be set here, before Load, because Init reads m_Mode to decide which
        ' controls to show.
        ParamMode = p_intParamMode
        m_Param = p_lfvParam
        ' The caller reads results from this same object after the form closes, so OK stays False
        ' unless cmdOK_Click runs to its end.
        m_Param.OK = False
    End Sub

    Private Sub frmLocFileVer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Init()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Public WriteOnly Property ParamMode() As Mode
        Set(ByVal Value As Mode)
            m_Mode = Value
        End Set
    End Property

    Private Sub Init()
        ' The boxes are prefilled from the values the caller passed in, so an earlier path and
        ' search reappear.
        txtPath.Text = m_Param.Path
        txtSearch.Text = m_Param.Search
        Select Case m_Mode
            Case Mode.LocateFilesVersions
                ' The force-overwrite box is hidden in both other modes, so only the update mode
                ' shows it.
                txtSearch.Visible = False
                lblSearch.Visible = False
                cboForceOverwrite.Visible = False
                lblInfo.Text = "This function lets you locate files that differ in size or by version number (EXE, DLL...)."
                Me.Text = "Locate Files/Versions"
            Case Mode.PathPartSearch
                cboShowFileInfo.Visible = False
                cboAllCopies.Visible = False
                cboForceOverwrite.Visible = False
                lblInfo.Text = "This function lets you search for any part of a path like dows\syst. This would return all files in the Windows\System folder (and more)."
                Me.Text = "Path Part Search"
            Case Mode.UpdateFilesVersions
                txtSearch.Visible = False
                lblSearch.Visible = False
                lblInfo.Text = "This function lets you to locate and replace files that differ in size or by version number (EXE, DLL...). The Force Update option updates all files with matching names regardless of size and version."
                Me.Text = "Update Files/Versions"
        End Select
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim l_strPath As String = String.Empty
        Dim l_strSearch As String = String.Empty
        'Copy data(...must do this to avoid changing the original data
        l_strPath = txtPath.Text.Trim()
        l_strSearch = txtSearch.Text.Trim()

        ' A blank or all-space path stops here with OK still False, and the form stays open for
        ' another try.
        If String.IsNullOrEmpty(l_strPath) = True Then
            MsgBox("Please select a path!")
            Exit Sub
        End If
        Select Case m_Mode
            Case Mode.PathPartSearch
                ' Only path-part search needs a search string; in the other modes an empty string
                ' is accepted and still stored in Search.
                If String.IsNullOrEmpty(l_strSearch) = True Then
                    MsgBox("Please enter a search string!")
                    Exit Sub
                End If
        End Select

        'Check last character of path. Add a backslash if needed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Return the vars
        m_Param.Path = ElraVan.Common.StringUtilities.CheckPathEnding(l_strPath)
        ' Hidden check boxes are still read, so their unchanged state is returned in every mode.
        If cboForceOverwrite.CheckState = CheckState.Checked Then
            m_Param.ForceOverwrite = True
        Else
            m_Param.ForceOverwrite = False
        End If
        m_Param.AllFiles = cboAllCopies.CheckState = CheckState.Checked
        m_Param.ShowFileInfo = cboShowFileInfo.CheckState = CheckState.Checked
        m_Param.Search = l_strSearch
        ' OK is set only after all the other fields, so it marks a complete set of values.
        m_Param.OK = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here skips every write to m_Param, which keeps the OK flag False from the
    ''' constructor.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'Return unmodified values
        Me.Close()
    End Sub

    Private Sub cmdSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectFolder.Click
        Using fbd As New FolderBrowserDialog
            If (fbd.ShowDialog() = DialogResult.OK) Then
                ' Choosing a folder only fills the text box; nothing reaches m_Param until OK is
                ' clicked.
                txtPath.Text = fbd.SelectedPath
            End If
        End Using

    End Sub

    Private Sub txtPath_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPath.DragDrop
        Dim files() As String
        Try

            Me.Cursor = Cursors.WaitCursor
            ' If several items are dropped, only the first path is used; a drop with no file list
            ' fails on indexing and its message is shown.
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())

            ' work with the dropped items
            txtPath.Text = files(0)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub txtPath_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPath.DragEnter


        Dim objData As Object

        ' must use GetData to receive the data for this type of drag/drop
        ' this overloaded GetData will receive the data and will self-convert
        ' into a string array for you... or, now many types.

        objData = e.Data.GetData(DataFormats.FileDrop, False)

        ' The effect stays None for drags without file-drop data, so those drops are refused and
        ' DragDrop never runs.
        If objData IsNot Nothing Then e.Effect = DragDropEffects.Link

    End Sub


End Class
