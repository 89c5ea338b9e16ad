''' <summary>
''' Keeps one option, BehaveNicely, which is loaded from the current user's registry when the object
''' is built and written back by SaveConfiguration as "YES" or "NO". On load, any stored value other
''' than "NO" (any letter case) becomes Yes, including a missing value. GetConfiguration uses a
''' separate settings store and writes a default for any key it does not find.
''' </summary>
Friend Class Properties

#Region "Constants, Enums and Instance variables"
    Public Enum YesNo
        Yes = 1
        No = 0
    End Enum

    ''' <summary>
    ''' The constructor always sets this through RefreshConfiguration, so it never keeps its zero
    ''' value of No unread.
    ''' </summary>
    Private mBehaveNicely As YesNo

    Private Const cAppName As String = "Retail"
    Private Const cSection As String = "FileVer\General"
    Private Const cUndefinedValue As String = "Undefined Value"
#End Region

#Region "Construction and Destruction"
    Sub New()
        RefreshConfiguration()
    End Sub
#End Region

#Region "Options"
    Public Property BehaveNicely() As YesNo
        Get
            Return mBehaveNicely
        End Get
        Set(ByVal value As YesNo)
            mBehaveNicely = value
        End Set
    End Property
#End Region

#Region " Load/save configuration "
    Friend Sub SaveConfiguration()
        Dim lsValue As String

        ' Only Yes saves "YES"; any other value, including an integer cast to YesNo, saves "NO".
        If (mBehaveNicely = YesNo.Yes) Then
            lsValue = "YES"
        Else
            lsValue = "NO"
        End If
        ElraVan.Common.RegUtilities.SetKeyValue("HKEY_CURRENT_USER\Software\ElraVan\FileVer", "BehaveNicely", lsValue)
    End Sub

    Public Sub RefreshConfiguration()
        Dim lsValue As String = ""

        lsValue = ElraVan.Common.RegUtilities.GetKeyValue("HKEY_CURRENT_USER\Software\ElraVan\FileVer", "BehaveNicely", String.Empty)
        ' A stored "no" or "No" gives No, while "false" or an empty value gives Yes.
        If lsValue.ToUpper = "NO" Then
            mBehaveNicely = YesNo.No
        Else
            mBehaveNicely = YesNo.Yes
        End If
    End Sub

    Private Function GetConfiguration(ByVal pKey As String, ByVal pDefault As String) As String
        Dim lsReturn As String

        lsReturn = GetSetting(cAppName, cSection, pKey, cUndefinedValue)
        ' The sentinel means the key was absent, so the default is stored in upper case but
        ' returned unchanged.
        If (lsReturn = cUndefinedValue) Then
            lsReturn = pDefault
            SaveSetting(cAppName, cSection, pKey, UCase(lsReturn))
        End If
        GetConfiguration = lsReturn

    End Function
#End Region

End Class
