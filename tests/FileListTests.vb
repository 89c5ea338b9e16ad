Imports System.Reflection

''' <summary>
''' The jobs that fill and empty the list of reference files.
''' </summary>
Public Class FileListTests

    <Fact>
    Public Sub AddFiles_AddsEveryFileChosenInTheDialog()
        ' Each test gets its own numbered folder from NewFolder, so the dialog lists only the two
        ' files made here.
        Dim lFolder As String = NewFolder()
        Dim lA As String = Put(lFolder, "a.txt", "a")
        Dim lB As String = Put(lFolder, "b.txt", "b")
        ' Mono's file dialog falls back to the Desktop folder when the one it remembers is gone.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        WithProgram(
            Sub(appl)
                ' The answer is set up before the menu click because the open-file dialog runs
                ' modally inside PerformClick. The timer fires from that dialog's message loop,
                ' fills in the file names and presses Open.
                WhenShown("Select files",
                    Sub(f)
                        ' The editable combo box is the file-name field. Two quoted paths
                        ' separated by a space pick both files at once, and the list is expected
                        ' to hold them in that order.
                        f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = """" & lA & """ """ & lB & """"
                        Click(f, "Open")
                    End Sub)
                appl.AM.MainForm.mnuFileAddFiles.PerformClick()
                Assert.Equal({lA, lB}, appl.AM.MainForm.lstFiles.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub AddFolderAndDrop_AddTheWholeTreeSubfoldersFirst()
        Dim lFolder As String = NewFolder()
        Dim lTop As String = Put(lFolder, "top.txt", "t")
        ' Combining with "sub" makes Put create the subfolder, so the chosen folder holds a tree
        ' one level deep.
        Dim lDeep As String = Put(lFolder, IO.Path.Combine("sub", "deep.txt"), "d")
        Dim lLone As String = Put(NewFolder(), "lone.txt", "l")
        WithProgram(
            Sub(appl)
                Dim lList As ListBox = appl.AM.MainForm.lstFiles
                ' A placeholder line goes in first, but the expected list after Add Folder lacks
                ' it, so adding files is expected to remove it.
                lList.Items.Add("[No files marked for processing...]")
                WhenShown("Browse For Folder",
                    Sub(f)
                        Dim lTree As TreeView = f.Controls.OfType(Of TreeView)().First()
                        ' The tree's private parentDialog field holds the FolderBrowserDialog.
                        ' Setting its SelectedPath through reflection picks the folder without
                        ' walking the tree nodes.
                        CType(lTree.GetType().GetField("parentDialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lTree), FolderBrowserDialog).SelectedPath = lFolder
                        Click(f, "OK")
                    End Sub)
                appl.AM.MainForm.mnuFilesAddFolder.PerformClick()
                ' deep.txt from the subfolder comes before top.txt, so the files of subfolders are
                ' expected ahead of the folder's own files.
                Assert.Equal({lDeep, lTop}, lList.Items.Cast(Of String)())

                ' The drop carries the same folder plus a single file. The folder expands to its
                ' tree again, and the file is added as is after the entries already there, so
                ' repeated paths are kept.
                Dim lDrop As New DataObject(DataFormats.FileDrop, New String() {lFolder, lLone})
                Dim lArgs As New DragEventArgs(lDrop, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                Raise(lList, "OnDragEnter", lArgs)
                ' OnDragEnter is expected to set the effect to Link for a file drop. The same args
                ' object is then reused for the drop itself.
                Assert.Equal(DragDropEffects.Link, lArgs.Effect)
                Raise(lList, "OnDragDrop", lArgs)
                Assert.Equal({lDeep, lTop, lDeep, lTop, lLone}, lList.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub CtrlV_AddsEachNonBlankClipboardLineTrimmedWithoutTabs()
        WithProgram(
            Sub(appl)
                ' The text has leading spaces, trailing tabs, an empty line and a trailing space.
                ' Only two entries are expected, so blank lines are dropped and each line is
                ' trimmed of spaces and tabs, while the inner space of "b c.exe" stays.
                Clipboard.SetText("  /data/a.dll" & vbTab & vbCrLf & vbCrLf & vbTab & "/data/b c.exe " & vbCrLf)
                ' Ctrl+V arrives through OnKeyUp with Control and V combined in KeyData, as a real
                ' key release would deliver it.
                Raise(appl.AM.MainForm.lstFiles, "OnKeyUp", New KeyEventArgs(Keys.Control Or Keys.V))
                Assert.Equal({"/data/a.dll", "/data/b c.exe"}, appl.AM.MainForm.lstFiles.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveAndClear_EmptyTheListAndTheResult()
        WithProgram(
            Sub(appl)
                Dim lForm As frmMain = appl.AM.MainForm
                lForm.lstFiles.Items.AddRange({"a", "b", "c", "d"})
                lForm.lstFiles.SelectedIndex = 1
                ' With index 1 ("b") selected, Delete removes just that item.
                Raise(lForm.lstFiles, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                Assert.Equal({"a", "c", "d"}, lForm.lstFiles.Items.Cast(Of String)())
                lForm.lstFiles.SelectedIndex = 0
                ' The context-menu Remove acts on the selection the same way: index 0 ("a") goes,
                ' leaving c and d.
                lForm.mnuContextRemoveFile.PerformClick()
                Assert.Equal({"c", "d"}, lForm.lstFiles.Items.Cast(Of String)())
                lForm.mnuContextClear.PerformClick()
                Assert.Empty(lForm.lstFiles.Items)

                ' An item is added back so Clear All can be seen to empty both the list and the
                ' output box, while Clear Output touches only the output.
                lForm.lstFiles.Items.Add("e")
                appl.AM.AddOutputText("result")
                lForm.mnuContextOutputClear.PerformClick()
                Assert.Equal("", lForm.txtOut.Text)
                appl.AM.AddOutputText("result")
                lForm.mnuFileClearAll.PerformClick()
                Assert.Empty(lForm.lstFiles.Items)
                Assert.Equal("", lForm.txtOut.Text)
            End Sub)
    End Sub

End Class
