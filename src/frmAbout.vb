''' <summary>
''' Help > About: the program's name and its assembly version.
''' </summary>
Friend Class frmAbout

    Public Sub New(ByVal pOwner As Form)
        InitializeComponent()
        Owner = pOwner
        lblVersion.Text = "Version " & GetType(frmAbout).Assembly.GetName().Version.ToString()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
