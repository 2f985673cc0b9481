' Exposes application settings as read-only properties on one shared AppData object and writes
' them back through a few save methods. Every property getter reads My.Settings on each call, so a
' value assigned by a save method is visible at once. saveSessionData, saveWebshopData and
' saveProxyData assign My.Settings and then call Save, whereas saveGlobalData and saveAdminData
' write global.ini in ralmetec.sPathApp through the IWR_WIN INI helpers. No property here reads
' those INI keys back: pLicDemo, pPassword, pQuestion and pAnswer read My.Settings instead.
Imports IWR_ALLG_WIN

Public Class AppData
    ''' <summary>
    ''' The one shared instance, created on the first getInstance call and reused from then on.
    ''' </summary>
    Private Shared instance As AppData

    ''' <summary>
    ''' Private, so getInstance is the only way to obtain an AppData object.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Creates the instance on the first call only; every later call returns that same object.
    ''' </summary>
    Public Shared Function getInstance() As AppData
        If instance Is Nothing Then
            instance = New AppData
        End If
        Return instance
    End Function


    ''' <summary>
    ''' The proxy properties return My.Settings values unchanged; pProxyPassword gives back exactly
    ''' the text saveProxyData stored.
    ''' </summary>
    Public ReadOnly Property pProxyUserWin() As Boolean
        Get
            Return My.Settings.ProxyUserWin
        End Get
    End Property

    Public ReadOnly Property pProxyUser() As String
        Get
            Return My.Settings.ProxyUser
        End Get
    End Property

    Public ReadOnly Property pProxyPassword() As String
        Get
            Return My.Settings.ProxyPassword
        End Get
    End Property

    Public ReadOnly Property pProxyDomain() As String
        Get
            Return My.Settings.ProxyDomain
        End Get
    End Property

    Public ReadOnly Property pProxyBypass() As Boolean
        Get
            Return My.Settings.ProxyBypass
        End Get
    End Property

    Public ReadOnly Property pProxyUrl() As String
        Get
            Return My.Settings.ProxyURL
        End Get
    End Property

    Public ReadOnly Property pProxyMode() As Integer
        Get
            Return My.Settings.ProxyMode
        End Get
    End Property

    ''' <summary>
    ''' Reads My.Settings, not the LIC/DEMO key that saveGlobalData writes to global.ini.
    ''' </summary>
    Public ReadOnly Property pLicDemo() As String
        Get
            Return My.Settings.licenceDemo
        End Get
    End Property


    ''' <summary>
    ''' These three admin properties read My.Settings, while saveAdminData writes the ADMIN section
    ''' of global.ini, so they do not reflect that method's writes.
    ''' </summary>
    Public ReadOnly Property pPassword() As String
        Get
            Return My.Settings.adminPassword
        End Get
    End Property

    Public ReadOnly Property pQuestion() As String
        Get
            Return My.Settings.adminQuestion
        End Get
    End Property

    Public ReadOnly Property pAnswer() As String
        Get
            Return My.Settings.adminAnswer
        End Get
    End Property

    Public ReadOnly Property pCity() As String
        Get
            Return My.Settings.licenceCity
        End Get
    End Property

    Public ReadOnly Property pCompany() As String
        Get
            Return My.Settings.licenceCompany
        End Get
    End Property

    Public ReadOnly Property pDistributor() As String
        Get
            Return My.Settings.licenceDistributor
        End Get
    End Property

    Public ReadOnly Property pAppType() As String
        Get
            Return My.Settings.licenceAppType
        End Get
    End Property

    Public ReadOnly Property pLicType() As String
        Get
            Return My.Settings.licenceLicType
        End Get
    End Property

    Public ReadOnly Property pCodeOpn() As String
        Get
            Return My.Settings.licenceCodeOPN
        End Get
    End Property

    Public ReadOnly Property pCodeOpn2002() As String
        Get
            Return My.Settings.licenceCodeOPN2002
        End Get
    End Property

    Public ReadOnly Property pCodeCs1504() As String
        Get
            Return My.Settings.licenceCodeCS1504
        End Get
    End Property

    Public ReadOnly Property pCodeCs3000() As String
        Get
            Return My.Settings.licenceCodeCS3000
        End Get
    End Property

    Public ReadOnly Property pCodeCs4070() As String
        Get
            Return My.Settings.licenceCodeCS4070
        End Get
    End Property

    Public ReadOnly Property pCodeComDevice() As String
        Get
            Return My.Settings.licenceCodeComDevice
        End Get
    End Property

    Public ReadOnly Property pCodeCipherlab() As String
        Get
            Return My.Settings.licenceCodeClab
        End Get
    End Property

    Public ReadOnly Property pCodeScanndy() As String
        Get
            Return My.Settings.licenceCodeScanndy
        End Get
    End Property

    Public ReadOnly Property pCodePELNERO() As String
        Get
            Return My.Settings.licenceCodePELNERO
        End Get
    End Property

    Public ReadOnly Property pCodeCE() As String
        Get
            Return My.Settings.licenceCodeCE
        End Get
    End Property

    Public ReadOnly Property pCodeAndroid() As String
        Get
            Return My.Settings.licenceCodeAndroid
        End Get
    End Property

    Public ReadOnly Property pCodeOPNLAN() As String
        Get
            Return My.Settings.licenceCodeOPNLAN
        End Get
    End Property

    Public ReadOnly Property pCodeBranding() As String
        Get
            Return My.Settings.licenceCodeBranding
        End Get
    End Property

    Public ReadOnly Property pActiveCe() As Boolean
        Get
            Return My.Settings.licenceActiveCE
        End Get
    End Property

    Public ReadOnly Property pActiveAndroid() As Boolean
        Get
            ' Unlike the other licence flags, this value passes through CBool, so the stored
            ' setting is converted to Boolean on every read.
            Return CBool(My.Settings.licenceActiveAndroid)
        End Get
    End Property

    Public ReadOnly Property pActiveClab() As Boolean
        Get
            Return My.Settings.licenceActiveClab
        End Get
    End Property

    Public ReadOnly Property pActiveCs1504() As Boolean
        Get
            Return My.Settings.licenceActiveCS1504
        End Get
    End Property

    Public ReadOnly Property pActiveCs3000() As Boolean
        Get
            Return My.Settings.licenceActiveCS3000
        End Get
    End Property

    Public ReadOnly Property pActiveCs4070() As Boolean
        Get
            Return My.Settings.licenceActiveCS4070
        End Get
    End Property

    Public ReadOnly Property pActiveOpn() As Boolean
        Get
            Return My.Settings.licenceActiveOpn
        End Get
    End Property

    Public ReadOnly Property pActiveOpnLAN() As Boolean
        Get
            Return My.Settings.licenceActiveOPNLAN
        End Get
    End Property

    Public ReadOnly Property pActiveOpn2002() As Boolean
        Get
            Return My.Settings.licenceActiveOpn2002
        End Get
    End Property

    Public ReadOnly Property pActiveScanndy() As Boolean
        Get
            Return My.Settings.licenceActiveScanndy
        End Get
    End Property

    Public ReadOnly Property pActivePELNERO() As Boolean
        Get
            Return My.Settings.licenceActivePELNERO
        End Get
    End Property

    Public ReadOnly Property pActiveComDevice() As Boolean
        Get
            Return My.Settings.licenceActiveComDevice
        End Get
    End Property

    ''' <summary>
    ''' Written by saveSessionData; location and size keep the last values stored while the form was
    ''' not minimized.
    ''' </summary>
    Public ReadOnly Property pFormMinimiert() As Boolean
        Get
            Return My.Settings.formMinimiert
        End Get
    End Property

    Public ReadOnly Property pFormLocation() As Drawing.Point
        Get
            Return My.Settings.formLocation
        End Get
    End Property

    Public ReadOnly Property pFormSize() As Drawing.Size
        Get
            Return My.Settings.formSize
        End Get
    End Property

    Public ReadOnly Property pPollPorts() As String
        Get
            Return My.Settings.PollPorts
        End Get
    End Property

    Public ReadOnly Property pPollIntervall() As Long
        Get
            Return My.Settings.PollIntervall
        End Get
    End Property

    Public ReadOnly Property pPolluseIntervall() As Boolean
        Get
            Return My.Settings.PollUseIntervall
        End Get
    End Property

    Public ReadOnly Property pPollMode() As Boolean
        Get
            Return My.Settings.PollMode
        End Get
    End Property

    Public ReadOnly Property pPollPortStarted() As Boolean
        Get
            Return My.Settings.PollPortStarted
        End Get
    End Property

    Public ReadOnly Property pPollFileStarted() As Boolean
        Get
            Return My.Settings.PollFileStarted
        End Get
    End Property

    Public ReadOnly Property pPollPath() As String
        Get
            Return My.Settings.PollPath
        End Get
    End Property

    Public ReadOnly Property pPollFile() As String
        Get
            Return My.Settings.PollFile
        End Get
    End Property

    Public ReadOnly Property pPollTime1() As String
        Get
            Return My.Settings.PollTime1
        End Get
    End Property

    Public ReadOnly Property pPollTime2() As String
        Get
            Return My.Settings.PollTime2
        End Get
    End Property

    Public ReadOnly Property pPollTime3() As String
        Get
            Return My.Settings.PollTime3
        End Get
    End Property

    Public ReadOnly Property pPollTime4() As String
        Get
            Return My.Settings.PollTime4
        End Get
    End Property

    Public ReadOnly Property pPollTime5() As String
        Get
            Return My.Settings.PollTime5
        End Get
    End Property


    ''' <summary>
    ''' Returns the stored wrapped form described at saveWebshopData, not the plain password.
    ''' </summary>
    Public ReadOnly Property pWebshopPassword() As String
        Get
            Return My.Settings.webshopPw
        End Get
    End Property

    Public ReadOnly Property pWebshopUser() As String
        Get
            Return My.Settings.webshopUser
        End Get
    End Property

    Public ReadOnly Property pWebshopLoginRemember() As Boolean
        Get
            Return My.Settings.webShopLoginRemember
        End Get
    End Property

    Public ReadOnly Property pProfile() As String
        Get
            Return My.Settings.profile
        End Get
    End Property

    Public ReadOnly Property pLanguage() As String
        Get
            Return My.Settings.language
        End Get
    End Property

    ''' <summary>
    ''' Not a Boolean: either the eight-digit day-month-year stamp written by saveSessionData when
    ''' bDevMode was True, or an empty string when it was False.
    ''' </summary>
    Public ReadOnly Property pDevMode() As String
        Get
            Return My.Settings.DevMode
        End Get
    End Property

    Public ReadOnly Property pCheckForUpdates() As Boolean
        Get
            Return My.Settings.checkForUpdates
        End Get
    End Property

    ''' <summary>
    ''' Writes the profile and demo licence values to global.ini only when at least one of them
    ''' differs from what the file holds, and then writes both keys, even if only one changed.
    ''' Missing keys read as an empty string, so with no keys present and both arguments empty,
    ''' nothing is written.
    ''' </summary>
    Public Sub saveGlobalData(Profile As String, sLicDemo As String)
        Dim sFile As String

        sFile = ralmetec.sPathApp & "\global.ini"

        If (IWR_WIN.IO.INIRead(sFile, "GLOBAL", "PROFILE", "") <> Profile) Or
            (IWR_WIN.IO.INIRead(sFile, "LIC", "DEMO", "") <> sLicDemo) Then
            IWR_WIN.IO.INIWrite(sFile, "GLOBAL", "PROFILE", Profile)
            IWR_WIN.IO.INIWrite(sFile, "LIC", "DEMO", sLicDemo)
        End If

    End Sub


    ''' <summary>
    ''' Stores session UI state in My.Settings and persists everything with a single Save at the
    ''' end.
    ''' </summary>
    Public Sub saveSessionData(Language As String, Minimiert As Boolean, Location As Drawing.Point, Size As Drawing.Size, bDevMode As Boolean, CheckForUpdates As Boolean)
        My.Settings.language = Language

        My.Settings.formMinimiert = Minimiert

        ' Bounds are only taken from a non-minimized form, so saving while minimized leaves the
        ' previously stored location and size in place.
        If (Minimiert = False) Then
            My.Settings.formLocation = Location
            My.Settings.formSize = Size
        End If

        If (bDevMode = True) Then
            ' The ddMMyyyy pattern gives day, month, then the four-digit year, each part
            ' zero-padded, so day 7 of month 3 starts with 0703.
            My.Settings.DevMode = Format(Now(), "ddMMyyyy")
        Else
            My.Settings.DevMode = ""
        End If

        My.Settings.checkForUpdates = CheckForUpdates

        My.Settings.Save()

    End Sub


    ''' <summary>
    ''' The password is stored as "crypt[" + the cryptStringWith3Des output with key "RALMETEC" + "]".
    ''' pWebshopPassword returns this wrapped form, so readers have to strip the marker and decrypt
    ''' it themselves.
    ''' </summary>
    Public Sub saveWebshopData(User As String, Pw As String, bRemember As Boolean)
        ' The user name and remember flag are stored as given; only the password is wrapped and
        ' encrypted.
        My.Settings.webshopUser = User
        My.Settings.webshopPw = "crypt[" & IWR_WIN.Allg.cryptStringWith3Des(Pw, "RALMETEC") & "]"
        My.Settings.webShopLoginRemember = bRemember
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Overwrites all seven proxy settings and persists them. The password is stored as passed,
    ''' without the wrapping that saveWebshopData applies.
    ''' </summary>
    Public Sub saveProxyData(mode As Integer, bypass As Boolean, url As String, domain As String, User As String, Pw As String, UserWin As Boolean)
        My.Settings.ProxyMode = mode
        My.Settings.ProxyBypass = bypass
        My.Settings.ProxyDomain = domain
        My.Settings.ProxyPassword = Pw
        My.Settings.ProxyURL = url
        My.Settings.ProxyUser = User
        My.Settings.ProxyUserWin = UserWin
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Writes the password, question and answer to the ADMIN section of global.ini when any of the
    ''' three differs from the file.
    ''' </summary>
    Public Sub saveAdminData(passWord As String,
                                Question As String,
                                Answer As String)
        Dim sFile As String

        sFile = ralmetec.sPathApp & "\global.ini"

        ' A missing QUESTION key reads as the bracketed default text. Passing that same text, with
        ' an empty password and answer, against a file without these keys therefore writes
        ' nothing.
        If (IWR_WIN.IO.INIRead(sFile, "ADMIN", "PW", "") <> passWord) Or
            (IWR_WIN.IO.INIRead(sFile, "ADMIN", "QUESTION", "[keine Frage hinterlegt]") <> Question) Or
            (IWR_WIN.IO.INIRead(sFile, "ADMIN", "ANSWER", "") <> Answer) Then

            ' When the rights check fails, the user sees a critical message box. Execution then
            ' continues, and the three INIWrite calls below still run.
            If RalmetecV8.Allg.check_Rights(sFile) = False Then
                ' Joins three translated texts, with the file path filled into the first. They are
                ' separated by one line break and then by two.
                IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Rechte1"), sFile) &
                                                  vbNewLine &
                                                  String.Format(translate.GetString("Err_Rechte2")) &
                                                  vbNewLine & vbNewLine &
                                                  String.Format(translate.GetString("Err_Rechte3")),
                                                  MsgBoxStyle.Critical, "Meldung", "", "", False)
            End If

            ' All three keys are rewritten together, even when only one of them changed.
            IWR_WIN.IO.INIWrite(sFile, "ADMIN", "PW", passWord)
            IWR_WIN.IO.INIWrite(sFile, "ADMIN", "QUESTION", Question)
            IWR_WIN.IO.INIWrite(sFile, "ADMIN", "ANSWER", Answer)
        End If

    End Sub
End Class
