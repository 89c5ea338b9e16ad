''' <summary>
''' Start, the Help and Exit items, and the start-up setting read from the registry.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Main_ShowsTheMainWindowAfterTheSplashAndExitEndsTheProgram()
        Dim lShown As Boolean
        ' WhenShown matches only modal forms, so this test needs Main to show the main window
        ' modally. Clicking Exit from the timer is what lets Common.Main return.
        WhenShown("FileVer",
            Sub(f)
                Dim lMain As frmMain = CType(f, frmMain)
                ' Common.SP being Nothing shows the splash was closed and released before the main
                ' window appeared.
                lShown = Common.SP Is Nothing AndAlso lMain.lstFiles.Visible AndAlso lMain.txtOut.Visible AndAlso lMain.sbInfo.Visible
                lMain.mnuExit.PerformClick()
            End Sub)
        Common.Main()
        Assert.True(lShown)
    End Sub

    <Fact>
    Public Sub HelpAbout_ShowsTheVersionUntilOK()
        WithProgram(
            Sub(appl)
                Dim lVersion As String = Nothing
                WhenShown("About FileVer",
                    Sub(f)
                        lVersion = CType(f, frmAbout).lblVersion.Text
                        Click(f, "OK")
                    End Sub)
                appl.AM.MainForm.mnuHelpAbout.PerformClick()
                Assert.Equal("Version " & GetType(Application).Assembly.GetName().Version.ToString(), lVersion)
            End Sub)
    End Sub

    <Theory>
    <InlineData("no", False)>
    <InlineData(Nothing, True)>
    Public Sub BehaveNicely_OnlyNoTurnsItOff(ByVal pStored As String, ByVal pOn As Boolean)
        ' A stored "no" turns the setting off, while no stored value (Nothing deletes it) leaves
        ' it on. The Finally deletes it again so other tests start without it.
        SetSetting("BehaveNicely", pStored)
        Try
            Assert.Equal(pOn, New Properties().BehaveNicely = Properties.YesNo.Yes)
        Finally
            SetSetting("BehaveNicely", Nothing)
        End Try
    End Sub

End Class
