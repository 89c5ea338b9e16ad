''' <summary>
''' Start-up screen. Main shows it before Application is built, and Application.ShowMain closes it.
''' </summary>
Friend Class frmSplash

    ''' <summary>
    ''' Shows a start-up step and paints it at once, since the UI thread is busy until the main
    ''' window opens.
    ''' </summary>
    Public Sub AddText(ByVal pText As String)
        lblStep.Text = pText
        Me.Refresh()
    End Sub

End Class
