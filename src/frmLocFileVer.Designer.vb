Partial Class frmLocFileVer
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocFileVer))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cboForceOverwrite = New System.Windows.Forms.CheckBox
		Me.cboShowFileInfo = New System.Windows.Forms.CheckBox
		Me.cboAllCopies = New System.Windows.Forms.CheckBox
		Me.txtSearch = New System.Windows.Forms.TextBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblSearch = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtPath = New System.Windows.Forms.TextBox
		Me.cmdSelectFolder = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cboForceOverwrite
		'
		Me.cboForceOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboForceOverwrite.BackColor = System.Drawing.SystemColors.Control
		Me.cboForceOverwrite.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboForceOverwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboForceOverwrite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboForceOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cboForceOverwrite.Location = New System.Drawing.Point(282, 75)
		Me.cboForceOverwrite.Name = "cboForceOverwrite"
		Me.cboForceOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboForceOverwrite.Size = New System.Drawing.Size(137, 17)
		Me.cboForceOverwrite.TabIndex = 7
		Me.cboForceOverwrite.Text = "Force overwrite"
		Me.ToolTip1.SetToolTip(Me.cboForceOverwrite, "Always update the destination file with the sourcefile")
		Me.cboForceOverwrite.UseVisualStyleBackColor = True
		'
		'cboShowFileInfo
		'
		Me.cboShowFileInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboShowFileInfo.BackColor = System.Drawing.SystemColors.Control
		Me.cboShowFileInfo.Checked = True
		Me.cboShowFileInfo.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cboShowFileInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboShowFileInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboShowFileInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboShowFileInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cboShowFileInfo.Location = New System.Drawing.Point(282, 29)
		Me.cboShowFileInfo.Name = "cboShowFileInfo"
		Me.cboShowFileInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboShowFileInfo.Size = New System.Drawing.Size(137, 17)
		Me.cboShowFileInfo.TabIndex = 5
		Me.cboShowFileInfo.Text = "Show file info"
		Me.ToolTip1.SetToolTip(Me.cboShowFileInfo, "Display info about all files to compare before the scan starts.")
		Me.cboShowFileInfo.UseVisualStyleBackColor = True
		'
		'cboAllCopies
		'
		Me.cboAllCopies.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboAllCopies.BackColor = System.Drawing.SystemColors.Control
		Me.cboAllCopies.Checked = True
		Me.cboAllCopies.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cboAllCopies.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAllCopies.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cboAllCopies.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAllCopies.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cboAllCopies.Location = New System.Drawing.Point(282, 52)
		Me.cboAllCopies.Name = "cboAllCopies"
		Me.cboAllCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAllCopies.Size = New System.Drawing.Size(137, 17)
		Me.cboAllCopies.TabIndex = 6
		Me.cboAllCopies.Text = "Show all copies"
		Me.ToolTip1.SetToolTip(Me.cboAllCopies, "Show all copies of the files, not only the different.")
		Me.cboAllCopies.UseVisualStyleBackColor = True
		'
		'txtSearch
		'
		Me.txtSearch.AcceptsReturn = True
		Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSearch.BackColor = System.Drawing.SystemColors.Window
		Me.txtSearch.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSearch.Location = New System.Drawing.Point(274, 30)
		Me.txtSearch.MaxLength = 0
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSearch.Size = New System.Drawing.Size(190, 20)
		Me.txtSearch.TabIndex = 4
		Me.ToolTip1.SetToolTip(Me.txtSearch, "Enter any part of a path to search for")
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(383, 221)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 10
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(296, 221)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 9
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'lblInfo
		'
		Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo.Location = New System.Drawing.Point(282, 104)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(169, 91)
		Me.lblInfo.TabIndex = 8
		'
		'lblSearch
		'
		Me.lblSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSearch.BackColor = System.Drawing.SystemColors.Control
		Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSearch.Location = New System.Drawing.Point(271, 9)
		Me.lblSearch.Name = "lblSearch"
		Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSearch.Size = New System.Drawing.Size(81, 17)
		Me.lblSearch.TabIndex = 3
		Me.lblSearch.Text = "Search string"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(12, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(113, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Select Drive/Path"
		'
		'txtPath
		'
		Me.txtPath.AllowDrop = True
		Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtPath.Location = New System.Drawing.Point(12, 30)
		Me.txtPath.Name = "txtPath"
		Me.txtPath.Size = New System.Drawing.Size(225, 20)
		Me.txtPath.TabIndex = 1
		'
		'cmdSelectFolder
		'
		Me.cmdSelectFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSelectFolder.Location = New System.Drawing.Point(243, 29)
		Me.cmdSelectFolder.Name = "cmdSelectFolder"
		Me.cmdSelectFolder.Size = New System.Drawing.Size(25, 21)
		Me.cmdSelectFolder.TabIndex = 2
		Me.cmdSelectFolder.Text = "..."
		Me.cmdSelectFolder.UseVisualStyleBackColor = True
		'
		'frmLocFileVer
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(476, 258)
		Me.Controls.Add(Me.cmdSelectFolder)
		Me.Controls.Add(Me.txtPath)
		Me.Controls.Add(Me.cboForceOverwrite)
		Me.Controls.Add(Me.cboShowFileInfo)
		Me.Controls.Add(Me.cboAllCopies)
		Me.Controls.Add(Me.txtSearch)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblSearch)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(492, 294)
		Me.Name = "frmLocFileVer"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Locate Files/Versions"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboForceOverwrite As System.Windows.Forms.CheckBox
    Public WithEvents cboShowFileInfo As System.Windows.Forms.CheckBox
    Public WithEvents cboAllCopies As System.Windows.Forms.CheckBox
    Public WithEvents txtSearch As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdSelectFolder As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
