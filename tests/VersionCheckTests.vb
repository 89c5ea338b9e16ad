Imports System.Configuration

''' <summary>
''' Tools > Check for updates, against a listener that serves the version document at the
''' update address of the tests' App.config.
''' </summary>
Public Class VersionCheckTests

    ''' <summary>
    ''' This is the version text the listener serves, and tests change it between requests. It
    ''' starts above the program's version, so the first check reports a newer one.
    ''' </summary>
    Private mServed As String = "9.0.0.0"
    ''' <summary>
    ''' This counts the requests answered. The serving loop runs off the test thread, so it
    ''' increments the count with Interlocked.
    ''' </summary>
    Private mRequests As Integer

    Private Function Serve() As Net.HttpListener
        Dim lListener As New Net.HttpListener
        ' The listener takes only the scheme, host and port of the configured update address, so
        ' any path under it is answered.
        lListener.Prefixes.Add(New Uri(ConfigurationManager.AppSettings("UpdateUrl")).GetLeftPart(UriPartial.Authority) & "/")
        lListener.Start()
        Threading.Tasks.Task.Run(
            Sub()
                ' The loop has no exit of its own; it stops when closing the listener makes
                ' GetContext fail.
                Do
                    Dim lContext As Net.HttpListenerContext = lListener.GetContext()
                    Threading.Interlocked.Increment(mRequests)
                    Dim lBody() As Byte = Text.Encoding.ASCII.GetBytes(mServed)
                    lContext.Response.OutputStream.Write(lBody, 0, lBody.Length)
                    lContext.Response.Close()
                Loop
            End Sub)
        Return lListener
    End Function

    <Fact>
    Public Sub CheckNow_TellsWhetherANewerVersionIsServed()
        Dim lCurrent As String = GetType(Application).Assembly.GetName().Version.ToString()
        Dim lMessages As New List(Of String)
        ' Deleting LastVersionCheck ensures the final assertion sees a date written by this test's
        ' checks.
        SetSetting("LastVersionCheck", Nothing)
        WithProgram(
            Sub(appl)
                Dim lListener As Net.HttpListener = Serve()
                AnswerMessage(lMessages)
                appl.AM.MainForm.mnuToolsCheckForUpdatesNow.PerformClick()
                ' Serving the current version makes the second check report this one as the
                ' latest.
                mServed = lCurrent
                AnswerMessage(lMessages)
                appl.AM.MainForm.mnuToolsCheckForUpdatesNow.PerformClick()
                ' With the listener closed, the third download fails. The menu handler is expected
                ' to show the error in a message box that starts with its own method name.
                lListener.Close()
                AnswerMessage(lMessages)
                appl.AM.MainForm.mnuToolsCheckForUpdatesNow.PerformClick()
            End Sub)
        Assert.Equal(String.Format("A newer version of FileVer is available: 9.0.0.0 (you have {0}).", lCurrent), lMessages(0))
        Assert.Equal(String.Format("FileVer {0} is the latest version (available: {0}).", lCurrent), lMessages(1))
        Assert.StartsWith("ElraVan.FileVer.frmMain.mnuToolsCheckForUpdatesNow_Click: ", lMessages(2))
        Assert.Equal(Today.ToString("yyyy-MM-dd"), ElraVan.Common.RegUtilities.GetKeyValue("HKEY_CURRENT_USER\Software\ElraVan\FileVer", "LastVersionCheck", ""))
    End Sub

    <Fact>
    Public Sub EveryMonth_IsStoredByTheMenuItemAndChecksOnlyAfterAMonth()
        Dim lCheck As New VersionCheck
        Dim lMessages As New List(Of String)
        SetSetting("MonthlyVersionCheck", Nothing)
        ' 27 days ago is less than a month back, so ScheduleCheckNewVersion returns before making
        ' any request.
        SetSetting("LastVersionCheck", Today.AddDays(-27).ToString("yyyy-MM-dd"))
        Dim lListener As Net.HttpListener = Serve()
        Try
            WithProgram(
                Sub(appl)
                    Assert.False(appl.AM.MainForm.mnuToolsCheckForUpdatesEveryMonth.Checked)
                    ' Clicking the unchecked item stores the monthly setting, and a fresh program
                    ' that reads it shows the item checked.
                    appl.AM.MainForm.mnuToolsCheckForUpdatesEveryMonth.PerformClick()
                End Sub)
            WithProgram(Sub(appl) Assert.True(appl.AM.MainForm.mnuToolsCheckForUpdatesEveryMonth.Checked))
            lCheck.ScheduleCheckNewVersion()
            Assert.Equal(0, mRequests)

            ' For a date exactly one month back, lLast.AddMonths(1) equals Today and is not
            ' greater, so the check runs and makes one request.
            SetSetting("LastVersionCheck", Today.AddMonths(-1).ToString("yyyy-MM-dd"))
            AnswerMessage(lMessages)
            lCheck.ScheduleCheckNewVersion()
            Assert.Equal(1, mRequests)
            Assert.Single(lMessages)

            ' With no last date the check would run, but the setting is now off and stops it
            ' first, so the count stays at 1.
            SetSetting("LastVersionCheck", Nothing)
            lCheck.SetMonthlyVersionCheck(False)
            lCheck.ScheduleCheckNewVersion()
            Assert.Equal(1, mRequests)

            ' With the setting on and the listener closed, the failed download is caught inside
            ' ScheduleCheckNewVersion before any message box appears.
            lListener.Close()
            lCheck.SetMonthlyVersionCheck(True)
            lCheck.ScheduleCheckNewVersion()
        Finally
            lListener.Close()
            ' Deleting the setting keeps monthly checks off for the other tests.
            SetSetting("MonthlyVersionCheck", Nothing)
        End Try
    End Sub

End Class
