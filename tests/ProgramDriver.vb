Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives FileVer as it joins itself: a shown splash, a real Application with its main window,
''' and modal dialogs and message boxes answered from WinForms timers while their loops run.
''' </summary>
Friend Module ProgramDriver

    Friend ReadOnly ProgramFile As String = GetType(Application).Assembly.Location
    Friend ReadOnly LibraryFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "System.Resources.Extensions.dll")
    Private mTempCount As Integer

    ''' <summary>
    ''' Builds the program as Main does, shows its main window, runs pTest on it and closes it.
    ''' </summary>
    Friend Sub WithProgram(ByVal pTest As Action(Of Application))
        Common.SP = New frmSplash
        Common.SP.Show()
        Dim lAppl As New Application
        Common.SP.Close() : Common.SP = Nothing
        lAppl.AM.MainForm.Show()
        Try
            pTest(lAppl)
        Finally
            lAppl.AM.MainForm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Once a modal form titled pTitle is open, runs pAnswer on it.
    ''' </summary>
    Friend Sub WhenShown(ByVal pTitle As String, ByVal pAnswer As Action(Of Form))
        Dim lTimer As New Timer With {.Interval = 50}
        AddHandler lTimer.Tick,
            Sub()
                Dim lForm As Form = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Text = pTitle)
                If lForm Is Nothing Then Exit Sub
                lTimer.Dispose()
                pAnswer(lForm)
            End Sub
        lTimer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box of the program with pButton and adds its text to pMessages.
    ''' </summary>
    Friend Sub AnswerMessage(ByVal pMessages As List(Of String), Optional ByVal pButton As String = "OK")
        WhenShown("FileVer",
            Sub(f)
                pMessages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Click(f, pButton)
            End Sub)
    End Sub

    Friend Sub Click(ByVal pForm As Form, ByVal pButton As String)
        pForm.Controls.OfType(Of Button)().First(Function(b) b.Text = pButton).PerformClick()
    End Sub

    ''' <summary>
    ''' Raises a control's event through its protected On... method, as a key press or a drop does.
    ''' </summary>
    Friend Sub Raise(ByVal pControl As Control, ByVal pMethod As String, ByVal pArgs As EventArgs)
        GetType(Control).GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, {pArgs})
    End Sub

    ''' <summary>
    ''' A new empty folder under the tests' temp folder, which the first call of a run empties.
    ''' </summary>
    Friend Function NewFolder() As String
        Dim lRoot As String = IO.Path.Combine(IO.Path.GetTempPath(), "FileVerTests")
        If mTempCount = 0 AndAlso IO.Directory.Exists(lRoot) Then IO.Directory.Delete(lRoot, True)
        mTempCount += 1
        Dim lPath As String = IO.Path.Combine(lRoot, mTempCount.ToString())
        IO.Directory.CreateDirectory(lPath)
        Return lPath
    End Function

    ''' <summary>
    ''' Puts pName under pFolder, making its subfolders: a copy of the file pSource, or else the
    ''' text pSource. Gives the new path.
    ''' </summary>
    Friend Function Put(ByVal pFolder As String, ByVal pName As String, ByVal pSource As String) As String
        Dim lPath As String = IO.Path.Combine(pFolder, pName)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(lPath))
        If IO.File.Exists(pSource) Then
            IO.File.Copy(pSource, lPath)
        Else
            IO.File.WriteAllText(lPath, pSource)
        End If
        Return lPath
    End Function

    ''' <summary>
    ''' Stores pValue under the program's registry key, or removes the value when Nothing.
    ''' </summary>
    Friend Sub SetSetting(ByVal pName As String, ByVal pValue As String)
        Using lKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ElraVan\FileVer")
            If pValue Is Nothing Then
                lKey.DeleteValue(pName, False)
            Else
                lKey.SetValue(pName, pValue)
            End If
        End Using
    End Sub

End Module
