''' <summary>
''' The Tools menu jobs on a reference folder and a tree of copies made in a temp folder:
''' .NET assemblies carry file versions, a text file has none.
''' </summary>
Public Class ToolsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so these initializers give every test fresh
    ''' reference and tree folders.
    ''' </summary>
    Private ReadOnly mRef As String = NewFolder()
    Private ReadOnly mTree As String = NewFolder()
    ''' <summary>
    ''' The reference folder holds copies of the program's own assembly and of a library assembly
    ''' shipped beside the tests, and both carry file versions.
    ''' </summary>
    Private ReadOnly mProgram As String = Put(mRef, "FileVer.exe", ProgramFile)
    Private ReadOnly mLibrary As String = Put(mRef, "System.Resources.Extensions.dll", LibraryFile)
    ''' <summary>
    ''' "same" holds a byte-identical copy of the program. "other" holds a text file of the same
    ''' name, so one copy matches the reference and one differs in version and size.
    ''' </summary>
    Private ReadOnly mSame As String = Put(mTree, IO.Path.Combine("same", "FileVer.exe"), ProgramFile)
    ''' <summary>
    ''' "an older build" is 14 characters, which is the "Size: 14" the search test expects for this
    ''' copy.
    ''' </summary>
    Private ReadOnly mOther As String = Put(mTree, IO.Path.Combine("other", "FileVer.exe"), "an older build")

    ''' <summary>
    ''' Clicks the Tools item, answers its dialog with pPath, pSet and OK (then Cancel where OK
    ''' leaves it open), and gives the Result text.
    ''' </summary>
    Private Function RunTool(ByVal pAppl As Application, ByVal pItem As ToolStripMenuItem, ByVal pTitle As String, ByVal pPath As String, Optional ByVal pSet As Action(Of frmLocFileVer) = Nothing) As String
        ' The answer is set up before the item is clicked, since the modal dialog blocks
        ' PerformClick until it closes.
        WhenShown(pTitle,
            Sub(f)
                Dim lDialog As frmLocFileVer = CType(f, frmLocFileVer)
                lDialog.txtPath.Text = pPath
                If pSet IsNot Nothing Then pSet(lDialog)
                lDialog.cmdOK.PerformClick()
                ' When OK leaves the dialog open, as after a blank path or search text, Cancel
                ' closes it so PerformClick can return.
                If lDialog.Visible Then lDialog.cmdCancel.PerformClick()
            End Sub)
        ' The output box is cleared first so the returned text holds only this run's report.
        pAppl.AM.MainForm.txtOut.Clear()
        pItem.PerformClick()
        Return pAppl.AM.MainForm.txtOut.Text
    End Function

    ''' <summary>
    ''' The part of pText from pHeading to the next heading.
    ''' </summary>
    Private Shared Function Section(ByVal pText As String, ByVal pHeading As String, ByVal pNext As String) As String
        ' pNext is searched from lStart, so the same heading text appearing earlier cannot give a
        ' negative length.
        Dim lStart As Integer = pText.IndexOf(pHeading)
        Return pText.Substring(lStart, pText.IndexOf(pNext, lStart) - lStart)
    End Function

    <Fact>
    Public Sub GetVersion_ShowsNameVersionSizeAndFolderOfEachFile()
        ' "no version here" is 15 characters, hence the "Size: 15" with an empty version expected
        ' below.
        Dim lNotes As String = Put(mRef, "notes.txt", "no version here")
        WithProgram(
            Sub(appl)
                Dim lOut As RichTextBox = appl.AM.MainForm.txtOut
                appl.AM.MainForm.lstFiles.Items.AddRange({mProgram, lNotes})
                appl.AM.MainForm.mnuToolGetVersion.PerformClick()
                Dim lText As String = lOut.Text
                ' Each file line is tab-separated: the name with a colon, the version, the size in
                ' bytes and the containing folder with no trailing separator.
                Assert.Contains(vbTab & "FileVer.exe:" & vbTab & vbTab & "Ver: " & FileVersionInfo.GetVersionInfo(ProgramFile).FileVersion & vbTab & "Size: " & New IO.FileInfo(ProgramFile).Length & vbTab & mRef, lText)
                Assert.Contains(vbTab & "notes.txt:" & vbTab & vbTab & "Ver: " & vbTab & vbTab & "Size: 15" & vbTab & mRef, lText)
                Assert.EndsWith("Finished" & vbCrLf & vbCrLf, lText)

                ' The opening heading is expected bold and file lines plain. Selecting five
                ' characters at each spot exposes the font used there.
                lOut.Select(lText.IndexOf("Start getting version"), 5)
                Assert.True(lOut.SelectionFont.Bold)
                lOut.Select(lText.IndexOf("notes.txt"), 5)
                Assert.False(lOut.SelectionFont.Bold)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetVersion_EmptyListAndMissingFile_ShowTheirMessage()
        WithProgram(
            Sub(appl)
                Dim lMessages As New List(Of String)
                ' Each AnswerMessage is set up right before the click it belongs to, because its
                ' timer answers one box and then disposes itself.
                AnswerMessage(lMessages)
                appl.AM.MainForm.mnuToolGetVersion.PerformClick()
                appl.AM.MainForm.lstFiles.Items.Add(IO.Path.Combine(mRef, "missing.dll"))
                AnswerMessage(lMessages)
                appl.AM.MainForm.mnuToolGetVersion.PerformClick()
                ' The empty-list message comes first, and the missing file's message names that
                ' file.
                Assert.Equal("Please add some files to the list!", lMessages(0))
                Assert.Contains("missing.dll", lMessages(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub Search_ReportsDuplicatesDifferingCopiesNotFoundAndFoundTwice()
        WithProgram(
            Sub(appl)
                Dim lForm As frmMain = appl.AM.MainForm
                lForm.lstFiles.Items.AddRange({mProgram, mLibrary})
                ' With All Copies off, the copy identical to the reference is left out of The
                ' Copies, while the differing one in "other" is listed.
                Dim lText As String = RunTool(appl, lForm.mnuToolLocFiles, "Locate Files/Versions", mTree, Sub(d) d.cboAllCopies.Checked = False)
                Assert.Contains(vbTab & "FileVer.exe:" & vbTab & vbTab & "Ver: 1.0.0.0", Section(lText, "The Files:", "The Duplicates:"))
                Assert.Equal("The Duplicates:" & vbCrLf & vbCrLf, Section(lText, "The Duplicates:", "The Copies:"))
                Dim lCopies As String = Section(lText, "The Copies:", "The 'NOT found' files:")
                Assert.Contains("Ver: " & vbTab & "Size: 14" & vbTab & IO.Path.GetDirectoryName(mOther), lCopies)
                Assert.DoesNotContain(IO.Path.GetDirectoryName(mSame), lCopies)
                lForm.txtOut.Select(lText.IndexOf("Size: 14"), 4)
                ' Differing copies are expected to be written in blue.
                Assert.Equal(Color.Blue, lForm.txtOut.SelectionColor)
                Dim lNotFound As String = Section(lText, "The 'NOT found' files:", "The 'found more than once' files:")
                ' The library has no copy in the tree, so it is listed as not found. The program
                ' has copies in both "same" and "other", so it is listed as found twice with the
                ' count (2).
                Assert.Contains("System.Resources.Extensions.dll:", lNotFound)
                Assert.DoesNotContain("FileVer.exe", lNotFound)
                Dim lTwice As String = Section(lText, "The 'found more than once' files:", "Finished")
                Assert.Contains("(2)", lTwice)
                Assert.Contains(mSame, lTwice)
                Assert.Contains(mOther, lTwice)

                ' Adding mOther gives two list entries with the same file name, which the report
                ' lists under The Duplicates with the tree folder. With the dialog left as it
                ' opens, the identical copy in "same" now appears in The Copies.
                lForm.lstFiles.Items.Add(mOther)
                lText = RunTool(appl, lForm.mnuToolLocFiles, "Locate Files/Versions", mTree)
                Assert.Contains(mTree, Section(lText, "The Duplicates:", "The Copies:"))
                Assert.Contains(vbTab & "FileVer.exe:" & vbTab & vbTab & "Ver: 1.0.0.0" & vbTab & "Size: " & New IO.FileInfo(mSame).Length & vbTab & IO.Path.GetDirectoryName(mSame), Section(lText, "The Copies:", "The 'NOT found' files:"))

                Dim lMessages As New List(Of String)
                AnswerMessage(lMessages)
                ' A path of only spaces brings a message and leaves the dialog open, so RunTool's
                ' Cancel closes it.
                RunTool(appl, lForm.mnuToolLocFiles, "Locate Files/Versions", "  ")
                Assert.Equal({"Please select a path!"}, lMessages)
            End Sub)
    End Sub

    <Fact>
    Public Sub Update_OverwritesDifferingCopiesAndSkipsSameOnesUnlessForced()
        WithProgram(
            Sub(appl)
                Dim lForm As frmMain = appl.AM.MainForm
                Dim lMessages As New List(Of String)
                lForm.lstFiles.Items.Add(mProgram)
                ' A subfolder that can no longer be listed once the walk reaches it.
                Dim lGone As String = IO.Directory.CreateDirectory(IO.Path.Combine(mTree, "gone")).FullName
                ' The folder is deleted just as the status bar reports searching in it, so listing
                ' it fails partway through the walk. That error line is expected in red.
                AddHandler lForm.ToolStripStatusLabel1.TextChanged, Sub() If lForm.ToolStripStatusLabel1.Text = "Searching in: " & lGone Then IO.Directory.Delete(lGone)
                ' The update asks for confirmation first, and "Yes" lets it go ahead.
                AnswerMessage(lMessages, "Yes")
                Dim lText As String = RunTool(appl, lForm.mnuToolsUpdFiles, "Update Files/Versions", mTree)
                Assert.Equal({"Are you sure you want to update files?"}, lMessages)
                Assert.Equal(IO.File.ReadAllBytes(ProgramFile), IO.File.ReadAllBytes(mOther))
                lForm.txtOut.Select(lText.IndexOf(vbTab & lGone & " : "), 4)
                Assert.Equal(Color.Red, lForm.txtOut.SelectionColor)
                Dim lCopies As String = Section(lText, "The Copies:", "The 'NOT found' files:")
                ' Each copy line ends in its folder plus "/", followed by a line reading Updated!
                ' or Skipped!. The identical copy is skipped.
                Assert.Contains(IO.Path.GetDirectoryName(mOther) & "/" & vbCrLf & vbTab & vbTab & "Updated!", lCopies)
                Assert.Contains(IO.Path.GetDirectoryName(mSame) & "/" & vbCrLf & vbTab & vbTab & "Skipped!", lCopies)

                ' Now "same" differs in content, while "other" matches but gets an old write time.
                ' With Force Overwrite on, nothing is skipped: "same" is rewritten and the write
                ' time of "other" changes.
                IO.File.WriteAllText(mSame, "changed")
                IO.File.SetLastWriteTime(mOther, #1/1/2001#)
                AnswerMessage(lMessages, "Yes")
                lText = RunTool(appl, lForm.mnuToolsUpdFiles, "Update Files/Versions", mTree, Sub(d) d.cboForceOverwrite.Checked = True)
                Assert.DoesNotContain("Skipped!", lText)
                Assert.Equal(IO.File.ReadAllBytes(ProgramFile), IO.File.ReadAllBytes(mSame))
                Assert.NotEqual(#1/1/2001#, IO.File.GetLastWriteTime(mOther))

                ' A reference inside the searched folder is found there too, and stays whole.
                lForm.lstFiles.Items(0) = mSame
                ' The reference now lies inside the searched tree, so the update copies it onto
                ' itself. FileUtilities.CopyFile returns False when both full paths match, which
                ' keeps the file from being emptied.
                AnswerMessage(lMessages, "Yes")
                RunTool(appl, lForm.mnuToolsUpdFiles, "Update Files/Versions", mTree, Sub(d) d.cboForceOverwrite.Checked = True)
                Assert.Equal(IO.File.ReadAllBytes(ProgramFile), IO.File.ReadAllBytes(mSame))
            End Sub)
    End Sub

    <Fact>
    Public Sub Update_WithDuplicateNamesOrAnswerNo_WritesNothing()
        WithProgram(
            Sub(appl)
                Dim lForm As frmMain = appl.AM.MainForm
                Dim lMessages As New List(Of String)
                lForm.lstFiles.Items.Add(mProgram)
                ' Answering No stops the run before any copying, so no Copies section appears.
                AnswerMessage(lMessages, "No")
                Dim lText As String = RunTool(appl, lForm.mnuToolsUpdFiles, "Update Files/Versions", mTree)
                Assert.DoesNotContain("The Copies:", lText)

                ' Adding mSame gives two entries with the same name, and the update then refuses
                ' with its duplicates message, so "other" keeps its text.
                lForm.lstFiles.Items.Add(mSame)
                AnswerMessage(lMessages, "Yes")
                lText = RunTool(appl, lForm.mnuToolsUpdFiles, "Update Files/Versions", mTree)
                Assert.Contains("Duplicates found, skipping update!", lText)
                Assert.DoesNotContain("The Copies:", lText)
                Assert.Equal("an older build", IO.File.ReadAllText(mOther))
            End Sub)
    End Sub

    <Fact>
    Public Sub PathPartSearch_FindsPathsHoldingAllWordsInAnyCaseAndOrder()
        WithProgram(
            Sub(appl)
                ' The search text has mixed case and extra spaces. Only mOther's path holds both
                ' words, so mSame, which lacks "other", is left out.
                Dim lText As String = RunTool(appl, appl.AM.MainForm.mnuToolSearchFor, "Path Part Search", mTree, Sub(d) d.txtSearch.Text = " fileVER  OTHER ")
                Assert.Contains(vbTab & mOther & vbCrLf, lText)
                Assert.DoesNotContain(mSame, lText)

                Dim lMessages As New List(Of String)
                AnswerMessage(lMessages)
                ' An empty search text brings a message and keeps the dialog open for Cancel.
                RunTool(appl, appl.AM.MainForm.mnuToolSearchFor, "Path Part Search", mTree, Sub(d) d.txtSearch.Text = "")
                Assert.Equal({"Please enter a search string!"}, lMessages)
            End Sub)
    End Sub

End Class
