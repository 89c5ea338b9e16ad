Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)

        If Disposing Then
            If Not (components Is Nothing) Then
                Try
                    components.Dispose()
                Catch ex As Exception
                    'do nothing
                End Try
            End If
        End If

        MyBase.Dispose(Disposing)

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As Global.System.ComponentModel.ComponentResourceManager = New Global.System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextAddFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContextAddFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuContextRemoveFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuContextClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMenu = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileAddFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilesAddFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClearAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolGetVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolLocFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsUpdFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolSearchFor = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuToolsCheckForUpdatesNow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsCheckForUpdatesEveryMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.sbInfo = New System.Windows.Forms.StatusStrip
        Me.tabInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.pnlLine = New System.Windows.Forms.Panel
        Me.mnuContextOutput = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextOutputClear = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.grpFiles = New System.Windows.Forms.GroupBox
        Me.grpOutput = New System.Windows.Forms.GroupBox
        Me.txtOut = New System.Windows.Forms.RichTextBox
        Me.mnuContext.SuspendLayout()
        Me.mnuMenu.SuspendLayout()
        Me.sbInfo.SuspendLayout()
        Me.mnuContextOutput.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grpFiles.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFiles
        '
        Me.lstFiles.AllowDrop = True
        Me.lstFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lstFiles.ContextMenuStrip = Me.mnuContext
        Me.lstFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFiles.ItemHeight = 14
        Me.lstFiles.Location = New System.Drawing.Point(6, 19)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFiles.Size = New System.Drawing.Size(675, 186)
        Me.lstFiles.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lstFiles, "Drop the files you would like to have analyzed here!")
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextAddFiles, Me.mnuContextAddFolder, Me.ToolStripSeparator5, Me.mnuContextRemoveFile, Me.ToolStripSeparator6, Me.mnuContextClear})
        Me.mnuContext.Name = "mnuContext"
        Me.mnuContext.Size = New System.Drawing.Size(184, 104)
        '
        'mnuContextAddFiles
        '
        Me.mnuContextAddFiles.Name = "mnuContextAddFiles"
        Me.mnuContextAddFiles.Size = New System.Drawing.Size(183, 22)
        Me.mnuContextAddFiles.Text = "&Add files..."
        '
        'mnuContextAddFolder
        '
        Me.mnuContextAddFolder.Name = "mnuContextAddFolder"
        Me.mnuContextAddFolder.Size = New System.Drawing.Size(183, 22)
        Me.mnuContextAddFolder.Text = "A&dd folder..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(180, 6)
        '
        'mnuContextRemoveFile
        '
        Me.mnuContextRemoveFile.Name = "mnuContextRemoveFile"
        Me.mnuContextRemoveFile.Size = New System.Drawing.Size(183, 22)
        Me.mnuContextRemoveFile.Text = "&Remove file from list"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(180, 6)
        '
        'mnuContextClear
        '
        Me.mnuContextClear.Name = "mnuContextClear"
        Me.mnuContextClear.Size = New System.Drawing.Size(183, 22)
        Me.mnuContextClear.Text = "&Clear"
        '
        'mnuMenu
        '
        Me.mnuMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools, Me.mnuHelp})
        Me.mnuMenu.Location = New System.Drawing.Point(0, 0)
        Me.mnuMenu.Name = "mnuMenu"
        Me.mnuMenu.Size = New System.Drawing.Size(712, 24)
        Me.mnuMenu.TabIndex = 0
        Me.mnuMenu.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileAddFiles, Me.mnuFilesAddFolder, Me.ToolStripSeparator4, Me.mnuFileClearAll, Me.ToolStripSeparator3, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileAddFiles
        '
        Me.mnuFileAddFiles.Name = "mnuFileAddFiles"
        Me.mnuFileAddFiles.Size = New System.Drawing.Size(139, 22)
        Me.mnuFileAddFiles.Text = "&Add files..."
        '
        'mnuFilesAddFolder
        '
        Me.mnuFilesAddFolder.Name = "mnuFilesAddFolder"
        Me.mnuFilesAddFolder.Size = New System.Drawing.Size(139, 22)
        Me.mnuFilesAddFolder.Text = "A&dd folder..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(136, 6)
        '
        'mnuFileClearAll
        '
        Me.mnuFileClearAll.Name = "mnuFileClearAll"
        Me.mnuFileClearAll.Size = New System.Drawing.Size(139, 22)
        Me.mnuFileClearAll.Text = "&Clear All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(136, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(139, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolGetVersion, Me.ToolStripSeparator1, Me.mnuToolLocFiles, Me.mnuToolsUpdFiles, Me.ToolStripSeparator2, Me.mnuToolSearchFor, Me.ToolStripSeparator7, Me.mnuToolsCheckForUpdatesNow, Me.mnuToolsCheckForUpdatesEveryMonth})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolGetVersion
        '
        Me.mnuToolGetVersion.Name = "mnuToolGetVersion"
        Me.mnuToolGetVersion.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolGetVersion.Text = "&Get version for files in the list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(305, 6)
        '
        'mnuToolLocFiles
        '
        Me.mnuToolLocFiles.Name = "mnuToolLocFiles"
        Me.mnuToolLocFiles.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolLocFiles.Text = "&Search for other instances of files in the list..."
        '
        'mnuToolsUpdFiles
        '
        Me.mnuToolsUpdFiles.Name = "mnuToolsUpdFiles"
        Me.mnuToolsUpdFiles.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolsUpdFiles.Text = "&Update other instances with files in the list..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(305, 6)
        '
        'mnuToolSearchFor
        '
        Me.mnuToolSearchFor.Name = "mnuToolSearchFor"
        Me.mnuToolSearchFor.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolSearchFor.Text = "Search for any part of the &path..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(305, 6)
        '
        'mnuToolsCheckForUpdatesNow
        '
        Me.mnuToolsCheckForUpdatesNow.Name = "mnuToolsCheckForUpdatesNow"
        Me.mnuToolsCheckForUpdatesNow.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolsCheckForUpdatesNow.Text = "&Check for updates now"
        '
        'mnuToolsCheckForUpdatesEveryMonth
        '
        Me.mnuToolsCheckForUpdatesEveryMonth.Name = "mnuToolsCheckForUpdatesEveryMonth"
        Me.mnuToolsCheckForUpdatesEveryMonth.Size = New System.Drawing.Size(308, 22)
        Me.mnuToolsCheckForUpdatesEveryMonth.Text = "Check for updates every &month"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(116, 22)
        Me.mnuHelpAbout.Text = "&About..."
        '
        'sbInfo
        '
        Me.sbInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tabInfo, Me.ToolStripStatusLabel1})
        Me.sbInfo.Location = New System.Drawing.Point(0, 467)
        Me.sbInfo.Name = "sbInfo"
        Me.sbInfo.Size = New System.Drawing.Size(712, 22)
        Me.sbInfo.TabIndex = 4
        '
        'tabInfo
        '
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'pnlLine
        '
        Me.pnlLine.BackColor = System.Drawing.Color.Black
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine.Location = New System.Drawing.Point(0, 24)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(712, 1)
        Me.pnlLine.TabIndex = 1
        '
        'mnuContextOutput
        '
        Me.mnuContextOutput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextOutputClear})
        Me.mnuContextOutput.Name = "mnuContextOutput"
        Me.mnuContextOutput.Size = New System.Drawing.Size(102, 26)
        '
        'mnuContextOutputClear
        '
        Me.mnuContextOutputClear.Name = "mnuContextOutputClear"
        Me.mnuContextOutputClear.Size = New System.Drawing.Size(101, 22)
        Me.mnuContextOutputClear.Text = "&Clear"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(13, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpFiles)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpOutput)
        Me.SplitContainer1.Size = New System.Drawing.Size(687, 433)
        Me.SplitContainer1.SplitterDistance = 213
        Me.SplitContainer1.TabIndex = 5
        '
        'grpFiles
        '
        Me.grpFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpFiles.Controls.Add(Me.lstFiles)
        Me.grpFiles.Location = New System.Drawing.Point(0, 0)
        Me.grpFiles.Name = "grpFiles"
        Me.grpFiles.Size = New System.Drawing.Size(687, 210)
        Me.grpFiles.TabIndex = 3
        Me.grpFiles.TabStop = False
        Me.grpFiles.Text = "Files to search for (drag 'n' drop files here)"
        '
        'grpOutput
        '
        Me.grpOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpOutput.Controls.Add(Me.txtOut)
        Me.grpOutput.Location = New System.Drawing.Point(0, 3)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(687, 213)
        Me.grpOutput.TabIndex = 4
        Me.grpOutput.TabStop = False
        Me.grpOutput.Text = "Result"
        '
        'txtOut
        '
        Me.txtOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtOut.ContextMenuStrip = Me.mnuContextOutput
        Me.txtOut.Location = New System.Drawing.Point(6, 19)
        Me.txtOut.Name = "txtOut"
        Me.txtOut.Size = New System.Drawing.Size(675, 191)
        Me.txtOut.TabIndex = 0
        Me.txtOut.Text = ""
        Me.txtOut.WordWrap = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(712, 489)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.sbInfo)
        Me.Controls.Add(Me.mnuMenu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 57)
        Me.MainMenuStrip = Me.mnuMenu
        Me.MinimumSize = New System.Drawing.Size(439, 380)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "FileVer"
        Me.mnuContext.ResumeLayout(False)
        Me.mnuMenu.ResumeLayout(False)
        Me.mnuMenu.PerformLayout()
        Me.sbInfo.ResumeLayout(False)
        Me.sbInfo.PerformLayout()
        Me.mnuContextOutput.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.grpFiles.ResumeLayout(False)
        Me.grpOutput.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sbInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents tabInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolGetVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolLocFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUpdFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolSearchFor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextOutput As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContextOutputClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextAddFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileAddFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilesAddFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextAddFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpFiles As System.Windows.Forms.GroupBox
    Public WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Public WithEvents txtOut As System.Windows.Forms.RichTextBox
    Friend WithEvents mnuContextRemoveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsCheckForUpdatesEveryMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsCheckForUpdatesNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextClear As System.Windows.Forms.ToolStripMenuItem
End Class
