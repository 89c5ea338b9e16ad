' Creates the two long-lived objects, Properties and then AppMain, and logs each step on the
' splash screen. ShowMain then closes and clears that splash screen before it shows the main form
' as a modal dialog.
Imports ElraVan.Common.ApplicationStartup
Imports ElraVan.Common.VersionTools
Imports ElraVan.Common.FileTrace
Imports ElraVan.Common.FileTools

Friend Class Application

    '
    ' ------------------------- Basic coding -------------------------
    '
    #Region " Basic coding "

    Public AM As AppMain, PR As Properties

    '
    ' Ends the splash screen, and show main.
    '
    Friend Sub ShowMain()
        Common.SP.Close() : Common.SP = Nothing
        AM.ShowMain()
    End Sub

    #End Region

    '
    ' ------------------------- Handlers -------------------------
    '
    #Region " Handlers "

    ' Public func for <form>
    Public ReadOnly Property frm As Form
        Get
            Return AM.MainForm
        End Get
    End Property

    #End Region

    '
    ' ------------------------- Create / Dispose -------------------------
    '
    #Region " Create / Dispose "

    ''' <summary>
    ''' Writes to Common.SP, so the splash screen must exist before this runs.
    ''' </summary>
    Sub New()
        SP.AddText("Create Properties...")
        PR = New Properties()
        SP.AddText("Create AppMain...")
        AM = New AppMain(Me)
    End Sub

    #End Region

End Class
