' Collects reference files into a list and compares them with every file of the same name found
' under a folder tree. It reports versions, sizes, duplicate names, missing files and files found
' more than once, and can copy the reference over copies that differ. The reference entries live
' in a CompFileHandler. The search walk sets each entry's Found flag and records each copy path,
' so the not-found and more-than-once reports only mean something after SearchForFileList or
' UpdateFileList has run. Every recursive walk handles a folder's subfolders before its files,
' checks mAM.Cancel, and calls DoEvents when the BehaveNicely setting is Yes so the form keeps
' responding.
Imports System.IO
Imports ElraVan.Common

Class FileVerTools


	''' <summary>
	''' Supplies the BehaveNicely setting through PR and the main form's file list through AM.
	''' </summary>
	Private ReadOnly mAppl As Application
	''' <summary>
	''' Target of all output text and status bar updates, and source of the Cancel flag that every
	''' walk polls.
	''' </summary>
	Private ReadOnly mAM As AppMain
	''' <summary>
	''' Used only to copy files in update mode.
	''' </summary>
	Private ReadOnly mFU As ElraVan.Common.FileUtilities


	Sub New(pAppl As Application, pAM As AppMain)
		mAppl = pAppl
		mAM = pAM
		mFU = New ElraVan.Common.FileUtilities
	End Sub


	''' <summary>
	''' Returns the byte length as text, or an empty string when FileInfo throws. Callers compare
	''' this text with CompFile.Size, so a size that could not be read never equals a stored
	''' non-empty size.
	''' </summary>
	Public Function GetFileSize(pPath As String) As String
		Try
			Dim lFInfo As New FileInfo(pPath)
			Return lFInfo.Length.ToString()
		Catch ex As Exception
			Return String.Empty
		End Try
	End Function


	''' <summary>
	''' Fills the main form's file list. A folder is expanded depth-first, with its subfolders
	''' before its own files. A path that is not an existing folder is added as it stands. Each
	''' level has its own Try, so a folder that cannot be listed is printed in red and its parent's
	''' loop carries on. Cancel ends only the current level, and each parent loop then sees the flag
	''' and stops too.
	''' </summary>
	Public Sub AddTree(pPath As String)
		Try
			If mAM.Cancel Then _
				Exit Sub

			Dim lDInfo As New IO.DirectoryInfo(pPath)
			If lDInfo.Exists Then
				mAM.UpdateStatusBar(pPath)
				' Pumps messages even when BehaveNicely is off, so the status bar shows the folder
				' being read.
				System.Windows.Forms.Application.DoEvents()
				For Each I As IO.DirectoryInfo In lDInfo.GetDirectories()
					If mAM.Cancel Then _
						Exit Sub
					If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
						System.Windows.Forms.Application.DoEvents()

					AddTree(I.FullName)
				Next

				For Each I As IO.FileInfo In lDInfo.GetFiles()
					If mAM.Cancel Then _
						Exit Sub
					If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
						System.Windows.Forms.Application.DoEvents()

					AddToFileList(I.FullName)
				Next
			Else
				' DirectoryInfo.Exists is False for a file, so single files picked by the user
				' land here.
				AddToFileList(pPath)
			End If
		Catch ex As Exception
			mAM.AddOutputText(String.Format("{0} : {1}", pPath, ex.Message), False, Color.Red)
		End Try
	End Sub


	''' <summary>
	''' Writes one entry as a tab-separated row, with the pieces sent one after another and closed
	''' by a final AddOutputText call. Nothing is written for a null entry.
	''' </summary>
	Public Sub DisplayCompFile(pCompFile As CompFile, Optional pDisplayCopiesFound As Boolean = False)
		If pCompFile Is Nothing Then
			Exit Sub
		End If
		With pCompFile
			mAM.AddOutputText(String.Format(ControlChars.Tab & "{0}:", .FileName), True)
			' Short names get an extra tab so the Ver column lines up with the rows of longer
			' names.
			If .FileName.Length < 9 Then _
				mAM.AddOutputText(ControlChars.Tab, True)
			mAM.AddOutputText(String.Format(ControlChars.Tab & ControlChars.Tab & "Ver: {0}", .Version), True, Color.Blue)
			' An empty version gets a filler tab so the Size column stays aligned.
			If String.IsNullOrEmpty(.Version) Then _
				mAM.AddOutputText(ControlChars.Tab, True)
			mAM.AddOutputText(String.Format(ControlChars.Tab & "Size: {0}", .Size), True, Color.Red)
			mAM.AddOutputText(String.Format(ControlChars.Tab & "{0}", .Path), True)
			If pDisplayCopiesFound Then
				mAM.AddOutputText(String.Format(ControlChars.Tab & "({0})", .NumberOfCopiesFound))
			Else
				mAM.AddOutputText("")
			End If
		End With
	End Sub


	''' <summary>
	''' Runs the read-only report in a fixed order. The search must come before the not-found and
	''' more-than-once reports, because only the search sets the flags and copy lists they read. The
	''' Boolean from ShowDuplicates is ignored here, so a duplicate name is reported but the search
	''' goes ahead.
	''' </summary>
	Public Sub GetAllVersions(pCFH As CompFileHandler, pParam As LocFileVerParam)
		If mAM.Cancel Then _
			Exit Sub

		If pParam.ShowFileInfo Then
			mAM.AddBoldOutputText("The Files:")
			For Idx As Integer = 0 To pCFH.CompFileCount - 1 Step 1
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				Dim lCompFile As CompFile = pCFH.GetCompFileIndex(Idx)
				DisplayCompFile(lCompFile)

			Next
		End If

		System.Windows.Forms.Application.DoEvents()

		mAM.AddOutputText("")
		mAM.AddBoldOutputText("The Duplicates:")
		ShowDuplicates(pCFH)

		mAM.AddOutputText("")
		mAM.AddBoldOutputText("The Copies:")
		SearchForFileList(pCFH, pParam.Path, pParam.AllFiles)
		' Clears the last "Searching in" text left by the recursive walk.
		mAM.UpdateStatusBar("")

		mAM.AddOutputText("")
		mAM.AddBoldOutputText("The 'NOT found' files:")
		ShowNotFoundFileList(pCFH)

		mAM.AddOutputText("")
		mAM.AddBoldOutputText("The 'found more than once' files:")
		ShowFoundMoreThanOnceFileList(pCFH)
	End Sub


	''' <summary>
	''' Same sequence as GetAllVersions, but the walk can overwrite copies. When two reference
	''' entries share a name, the update is skipped. Otherwise TheThingsToDoWithTheFile would copy
	''' every matching entry over the same found file, one after another.
	''' </summary>
	Public Sub UpdateAllVersions(pCFH As CompFileHandler, pParam As LocFileVerParam)
		If mAM.Cancel Then _
			Exit Sub

		If pParam.ShowFileInfo Then
			mAM.AddBoldOutputText("The Files:")
			For Idx As Integer = 0 To pCFH.CompFileCount - 1 Step 1
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				Dim lCompFile As CompFile = pCFH.GetCompFileIndex(Idx)
				DisplayCompFile(lCompFile)
			Next
		End If

		System.Windows.Forms.Application.DoEvents()

		mAM.AddOutputText("")
		mAM.AddBoldOutputText("The Duplicates:")
		If ShowDuplicates(pCFH) Then
			mAM.AddOutputText("")
			mAM.AddBoldOutputText("Duplicates found, skipping update!")
		Else
			mAM.AddOutputText("")
			mAM.AddBoldOutputText("The Copies:")
			UpdateFileList(pCFH, pParam.Path, pParam.AllFiles, pParam.ForceOverwrite)

			mAM.AddOutputText("")
			mAM.AddBoldOutputText("The 'NOT found' files:")
			ShowNotFoundFileList(pCFH)

			mAM.AddOutputText("")
			mAM.AddBoldOutputText("The 'found more than once' files:")
			ShowFoundMoreThanOnceFileList(pCFH)
		End If
	End Sub


	''' <summary>
	''' Finds reference entries with the same name, ignoring case, by comparing each entry with
	''' every later one. Entries in a match are marked Duplicate, so later members of a group are
	''' skipped as outer items and each group prints once. Example: name A at indexes 0, 3 and 5
	''' prints a header with entry 0, then entries 3 and 5, and the outer passes for 3 and 5 are
	''' skipped. With pShow False, entries are only marked. Returns True when any pair matched.
	''' </summary>
	Private Function ShowDuplicates(pCFH As CompFileHandler, Optional pShow As Boolean = True) As Boolean
		If mAM.Cancel Then _
			Return False

		Dim lFoundDuplicates As Boolean = False
		Dim lDisplayed As Boolean

		'File count minus 1 to avoid subsrcipt out of range note.
		For lIdxA As Integer = 0 To pCFH.CompFileCount - 1 Step 1
			Dim lCompFile1 As CompFile = pCFH.GetCompFileIndex(lIdxA)
			lCompFile1.Duplicate = False
		Next

		'File count minus 1 to avoid 1 loop too many
		For lIdxA As Integer = 0 To pCFH.CompFileCount - 2 Step 1
			If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
				System.Windows.Forms.Application.DoEvents()

			Dim lCompFile1 As CompFile = pCFH.GetCompFileIndex(lIdxA)

			If lCompFile1 IsNot Nothing Then
				If Not lCompFile1.Duplicate Then
					lDisplayed = False
					For lIdxB As Integer = lIdxA + 1 To pCFH.CompFileCount - 1 Step 1
						If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
							System.Windows.Forms.Application.DoEvents()

						Dim lCompFile2 As CompFile = pCFH.GetCompFileIndex(lIdxB)
						If lCompFile2 IsNot Nothing Then
							If UCase(lCompFile1.FileName) = UCase(lCompFile2.FileName) Then
								If pShow Then
									If Not lDisplayed Then
										mAM.AddOutputText(ControlChars.Tab & lCompFile1.FileName & ":")
										mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Ver: " & lCompFile1.Version & ControlChars.Tab & "Size: " & lCompFile1.Size & ControlChars.Tab & lCompFile1.Path)
										lDisplayed = True
									End If
									mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Ver: " & lCompFile2.Version & ControlChars.Tab & "Size: " & lCompFile2.Size & ControlChars.Tab & lCompFile2.Path)
								End If
								lFoundDuplicates = True
								lCompFile1.Duplicate = True
								lCompFile2.Duplicate = True
							End If
						End If
					Next
				End If
			End If
		Next

		Return lFoundDuplicates
	End Function


	''' <summary>
	''' Lists the entries the search matched more than once, showing the copy count after the entry
	''' and then each recorded copy path on its own line.
	''' </summary>
	Private Sub ShowFoundMoreThanOnceFileList(pCFH As CompFileHandler)
		If mAM.Cancel Then _
			Exit Sub

		For lIdxA As Integer = 0 To pCFH.CompFileCount - 1 Step 1
			If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
				System.Windows.Forms.Application.DoEvents()

			Dim lCompFile As CompFile = pCFH.GetCompFileIndex(lIdxA)
			If lCompFile IsNot Nothing Then
				If lCompFile.NumberOfCopiesFound > 1 Then
					DisplayCompFile(lCompFile, True)
					For lIdxB As Integer = 0 To lCompFile.NumberOfCopiesFound - 1 Step 1
						Dim lCopyPath As String
						lCopyPath = lCompFile.GetCopiesIndex(lIdxB)
						If lCopyPath IsNot Nothing Then
							mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & lCopyPath)
						End If
					Next
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' Lists the entries whose Found flag was not set during the search.
	''' </summary>
	Private Sub ShowNotFoundFileList(pCFH As CompFileHandler)
		If mAM.Cancel Then _
			Exit Sub

		For Idx As Integer = 0 To pCFH.CompFileCount - 1 Step 1
			If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
				System.Windows.Forms.Application.DoEvents()

			Dim lCompFile As CompFile = pCFH.GetCompFileIndex(Idx)
			If lCompFile IsNot Nothing Then
				If Not lCompFile.Found Then
					DisplayCompFile(lCompFile)
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' Walks the tree without changing anything. Each file is checked by name against all reference
	''' entries. A folder that cannot be listed is printed in red, and the parent goes on with its
	''' next subfolder.
	''' </summary>
	Private Sub SearchForFileList(p_CFH As CompFileHandler, p_strFolderSpec As String, p_blnAllFiles As Boolean)
		Try
			If mAM.Cancel Then _
				Exit Sub

			mAM.UpdateStatusBar("Searching in: " & p_strFolderSpec)
			System.Windows.Forms.Application.DoEvents()
			Dim lFolder As New DirectoryInfo(p_strFolderSpec)

			For Each SubDir As DirectoryInfo In lFolder.GetDirectories()
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				SearchForFileList(p_CFH, SubDir.FullName, p_blnAllFiles)
				mAM.UpdateStatusBar("")
			Next 'SudDir folder

			For Each lFile As FileInfo In lFolder.GetFiles()
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				TheThingsToDoWithTheFile(p_CFH, lFile.FullName, p_blnAllFiles)
			Next 'File
		Catch ex As Exception
			mAM.AddOutputText(ControlChars.Tab & p_strFolderSpec & " : " & ex.Message, False, Color.Red)
		End Try
	End Sub


	''' <summary>
	''' Same walk as SearchForFileList, but each file is handled in update mode with the force flag
	''' passed through.
	''' </summary>
	Private Sub UpdateFileList(pCFH As CompFileHandler, pFolderSpec As String, pAllFiles As Boolean, pForceOverwrite As Boolean)
		Try
			If mAM.Cancel Then _
				Exit Sub

			mAM.UpdateStatusBar("Searching in: " & pFolderSpec)
			System.Windows.Forms.Application.DoEvents()
			Dim lFolder As New DirectoryInfo(pFolderSpec)

			For Each SubDir As DirectoryInfo In lFolder.GetDirectories()
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				UpdateFileList(pCFH, SubDir.FullName, pAllFiles, pForceOverwrite)
			Next 'SudDir folder

			For Each lFile As FileInfo In lFolder.GetFiles()
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				TheThingsToDoWithTheFile(pCFH, lFile.FullName, pAllFiles, True, pForceOverwrite)
			Next 'File
		Catch ex As Exception
			' As in the search walk, a folder that cannot be listed is reported and the parent
			' carries on.
			mAM.AddOutputText(ControlChars.Tab & pFolderSpec & " : " & ex.Message, False, Color.Red)
		End Try
	End Sub


	''' <summary>
	''' DriveFormat gives the file system name, such as NTFS. It throws when the drive is not ready,
	''' and that exception reaches the caller.
	''' </summary>
	Public Function ShowFileSystemType(pDrive As String) As String
		Dim lDrive As New DriveInfo(pDrive)
		Return lDrive.DriveFormat
	End Function


	''' <summary>
	''' Builds one tab-separated line per drive: name, numeric DriveType, format and label. Under On
	''' Error Resume Next, a property that throws, such as the format of an empty drive, drops that
	''' whole statement and the loop goes on. That drive's line then lacks those pieces.
	''' </summary>
	Public Function ShowFileSystemList() As String
		Dim lFSList As String = String.Empty
		On Error Resume Next

		For Each lDrive As DriveInfo In DriveInfo.GetDrives()
			lFSList = lFSList & lDrive.Name & ":" & ControlChars.Tab
			lFSList = lFSList & CType(lDrive.DriveType, Integer) & ControlChars.Tab
			lFSList = lFSList & lDrive.DriveFormat & ControlChars.Tab
			lFSList = lFSList & lDrive.VolumeLabel & ControlChars.Tab
			lFSList = lFSList & vbCrLf
		Next lDrive
		Return lFSList
	End Function


	''' <summary>
	''' Prints each file under the tree whose full path contains every space-separated word of
	''' pSearch. The check looks at the path text, not the file contents.
	''' </summary>
	Public Sub SearchForString(pSearch As String, pFolderSpec As String)
		Try
			If mAM.Cancel Then _
				Exit Sub

			mAM.UpdateStatusBar("Searching in: " & pFolderSpec)
			System.Windows.Forms.Application.DoEvents()
			Dim lFolder As New DirectoryInfo(pFolderSpec)
			For Each SubDir As DirectoryInfo In lFolder.GetDirectories()
				If mAM.Cancel Then _
					Exit Sub
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()

				SearchForString(pSearch, SubDir.FullName)
			Next 'SudDir folder

			For Each lFile As FileInfo In lFolder.GetFiles()
				If mAM.Cancel Then _
					Exit Sub
				If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
					System.Windows.Forms.Application.DoEvents()
				' Unlike the version walks, this loop checks Cancel before each file.
				If ContainsTexts(lFile.FullName, pSearch) Then
					mAM.AddOutputText(ControlChars.Tab & lFile.FullName)
				End If
			Next 'File
		Catch ex As Exception
			mAM.AddOutputText(ControlChars.Tab & pFolderSpec & " : " & ex.Message, False, Color.Red)
		End Try
	End Sub


	''' <summary>
	''' Compares one found file with every reference entry of the same name, ignoring case. Each
	''' match is marked Found and the path is added as a copy before the version is read. A match on
	''' both version text and size text counts as the same file, which is shown only when pAllFiles
	''' is set. Any other match is printed in colour as a reference line followed by a copy line.
	''' </summary>
	Private Sub TheThingsToDoWithTheFile(pCFH As CompFileHandler, pFile As String, pAllFiles As Boolean, Optional pUpdate As Boolean = False, Optional pForceOverwrite As Boolean = False)
		If mAM.Cancel Then _
			Exit Sub

		Dim lFilename As String = ElraVan.Common.StringUtilities.ExtractFilename(pFile)

		For Idx As Integer = 0 To pCFH.CompFileCount - 1 Step 1
			If mAppl.PR.BehaveNicely = Properties.YesNo.Yes Then _
				System.Windows.Forms.Application.DoEvents()

			Dim lCompFile As CompFile = pCFH.GetCompFileIndex(Idx)
			If lCompFile IsNot Nothing Then
				If LCase(lCompFile.FileName) = LCase(lFilename) Then
					lCompFile.Found = True
					lCompFile.AddCopyInfo(pFile)
					Dim lFileVerInfo As System.Diagnostics.FileVersionInfo
					lFileVerInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(pFile)
					Dim lSize As String = GetFileSize(pFile)
					Dim lOverWrite As Boolean
					Dim lColor As Color

					' Both values are compared as strings. VB treats a Nothing FileVersion (no
					' version resource) as equal to an empty version.
					If lCompFile.Version = lFileVerInfo.FileVersion And lCompFile.Size = lSize Then
						'Same file or version
						lOverWrite = False
						If pAllFiles Then
							'Display Same file or version
							DisplayCompFile(New CompFile(mAppl, lFilename, lFileVerInfo.FileVersion, lSize, ElraVan.Common.StringUtilities.RTrimText(ElraVan.Common.StringUtilities.ExtractPath(pFile), "\")))
						End If
					Else
						'Different file or version
						lOverWrite = True

						' Purple marks a reference older or smaller than the copy, blue one newer or
						' larger; the version decides first, by number where both versions parse and
						' else as text, the size only when the versions are equal.
						Dim lVerOrder As Integer = StrComp(lCompFile.Version, lFileVerInfo.FileVersion, CompareMethod.Binary)
						Dim lRefVer As Version = Nothing, lCopyVer As Version = Nothing
						If Version.TryParse(lCompFile.Version, lRefVer) And Version.TryParse(lFileVerInfo.FileVersion, lCopyVer) Then lVerOrder = lRefVer.CompareTo(lCopyVer)
						If lVerOrder < 0 Then
							lColor = Color.Purple
						ElseIf lVerOrder > 0 Then
							lColor = Color.Blue
						ElseIf Val(lCompFile.Size) < Val(lSize) Then
							lColor = Color.Purple
						ElseIf Val(lCompFile.Size) > Val(lSize) Then
							lColor = Color.Blue
						Else
							lColor = Color.Lime
						End If
						'Display original file or version
						mAM.AddOutputText(ControlChars.Tab & lFilename & ":", False, lColor)
						mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Ver: " & lCompFile.Version & ControlChars.Tab & "Size: " & lCompFile.Size & ControlChars.Tab & lCompFile.Path, False, lColor)
						'Display copy file or version
						mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Ver: " & lFileVerInfo.FileVersion & ControlChars.Tab & "Size: " & lSize & ControlChars.Tab & ElraVan.Common.StringUtilities.RTrimText(ElraVan.Common.StringUtilities.ExtractPath(pFile), "\"), False, lColor)
					End If

					' In update mode the reference's PathFile and the found path go to
					' mFU.CopyFile, and its Boolean picks the message. With pForceOverwrite, even
					' identical copies are written.
					If pUpdate Then
						If lOverWrite Or pForceOverwrite Then
							If mFU.CopyFile(lCompFile.PathFile, pFile) Then
								mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Updated!", False, Color.Lime)
							Else
								mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Update Failed!", False, Color.Red)
							End If
						Else
							mAM.AddOutputText(ControlChars.Tab & ControlChars.Tab & "Skipped!", False, Color.Blue)
						End If
					End If
				End If
			End If
		Next
	End Sub


	''' <summary>
	''' Checks the words of pText one by one, ignoring case. It returns False at the first word
	''' missing from the path. Words that trim to empty are skipped, so if no word remains, the
	''' starting True stands.
	''' </summary>
	Private Function ContainsTexts(pPath As String, pText As String) As Boolean
		ContainsTexts = True
		Dim lText As String
		For lPos As Integer = 0 To ElraVan.Common.StringUtilities.GetPosNum(pText, " ")
			lText = Trim(ElraVan.Common.StringUtilities.GetPosSep(pText, " ", lPos))
			If Not String.IsNullOrEmpty(lText) Then
				If pPath.ToLower().IndexOf(lText.ToLower()) < 0 Then
					'Not found
					Return False
				End If
			End If
		Next
	End Function


	''' <summary>
	''' Appends a path to the main form's list. If the list holds exactly one item that starts with
	''' "[" and ends with "]", that item is removed first.
	''' </summary>
	Public Sub AddToFileList(pText As String)
		Dim lList As System.Windows.Forms.ListBox
		lList = mAppl.AM.MainForm.lstFiles

		'If there's only one in the list, it might be the 'dummy' text [No files marked for processing...]
		If lList.Items.Count = 1 Then
			'Assume first item selected
			lList.SelectedIndex = 0
			' Selecting index 0 first is what makes lList.Text return that single item, and it
			' leaves the item selected.
			Dim lText As String = lList.Text
			If Left(lText, 1) = "[" And Right(lText, 1) = "]" Then
				lList.Items.Clear()
			End If
		End If

		lList.Items.Add(pText)
	End Sub

End Class
