' Program entry: shows a splash screen, builds the Application, then shows the main form.
Imports ElraVan.Common

Friend Module Common

    '
    ' Splash screen object.
    '
    Public SP As frmSplash

    Sub Main()
        '
        ' Set the visual style.
        '
        System.Windows.Forms.Application.EnableVisualStyles()
        '
        SP = New frmSplash
        SP.Show()
        ' Lets the splash screen paint before construction starts.
        System.Windows.Forms.Application.DoEvents()
        '
        Dim Appl As New Application
        Appl.ShowMain()

    End Sub

End Module
