Imports System.Configuration
Imports System.Globalization
Imports ElraVan.Common

''' <summary>
''' Checks the update address for a newer version of FileVer, now or once a month.
''' </summary>
Friend Class VersionCheck

    Private Const cKey As String = "HKEY_CURRENT_USER\Software\ElraVan\FileVer"
    Private Const cDateFormat As String = "yyyy-MM-dd"

    ''' <summary>
    ''' The stored monthly setting, or pDefault when nothing is stored.
    ''' </summary>
    Public Function GetMonthlyVersionCheck(ByVal pDefault As Boolean) As Boolean
        Dim lsValue As String = RegUtilities.GetKeyValue(cKey, "MonthlyVersionCheck", String.Empty)
        If lsValue = String.Empty Then Return pDefault
        Return lsValue.ToUpper = "YES"
    End Function

    Public Sub SetMonthlyVersionCheck(ByVal pValue As Boolean)
        RegUtilities.SetKeyValue(cKey, "MonthlyVersionCheck", If(pValue, "YES", "NO"))
    End Sub

    ''' <summary>
    ''' Reads the newest version number from the update address and tells the user whether it is
    ''' newer than this one. A failure to reach the address throws to the caller.
    ''' </summary>
    Public Sub CheckNewVersion()
        Dim lsLatest As String
        Using lClient As New Net.WebClient
            lsLatest = lClient.DownloadString(ConfigurationManager.AppSettings("UpdateUrl"))
        End Using
        Dim lLatest As New Version(lsLatest.Trim())
        RegUtilities.SetKeyValue(cKey, "LastVersionCheck", Today.ToString(cDateFormat, CultureInfo.InvariantCulture))

        Dim lCurrent As Version = GetType(VersionCheck).Assembly.GetName().Version
        If lLatest > lCurrent Then
            MsgBox(String.Format("A newer version of FileVer is available: {0} (you have {1}).", lLatest, lCurrent), MsgBoxStyle.Information)
        Else
            MsgBox(String.Format("FileVer {0} is the latest version (available: {1}).", lCurrent, lLatest), MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs CheckNewVersion when the monthly setting is on and the last check is a month old or
    ''' missing. Runs on a background thread, so a failure is dropped rather than ending the program.
    ''' </summary>
    Public Sub ScheduleCheckNewVersion()
        Try
            If Not GetMonthlyVersionCheck(False) Then Exit Sub
            Dim lLast As Date
            If Date.TryParseExact(RegUtilities.GetKeyValue(cKey, "LastVersionCheck", String.Empty), cDateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, lLast) _
                AndAlso lLast.AddMonths(1) > Today Then Exit Sub
            CheckNewVersion()
        Catch ex As Exception
        End Try
    End Sub

End Class
