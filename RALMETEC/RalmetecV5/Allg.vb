Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports System.Text

Imports Logging
Imports ScannerInterface
Imports System.Net
Imports System.Security.Principal

Namespace RalmetecV5
''' <summary>
''' Shared helpers for the program's main code. They read and write the global and profile INI files
''' into the shared ralmetec, profile, licence and scDevice state. They also check licences, build
''' placeholder lists and fill them in, run lookup queries, format values and load scanner drivers.
''' Every member is Shared, so all callers work on the same module-level state. The profile readers
''' rely on ralmetec.sPathProfile and ralmetec.sPathMyDoc, which read_ConfigGlobal sets.
''' </summary>
Public Class Allg
    Private Shared _Scanner As Scanner
    ''' <summary>
    ''' Shared logging manager. read_ConfigGlobal uses it to raise this class's logger to debug
    ''' level when ralmetec.bDebugging is set; the /DEBUG switch in the startup handler sets that
    ''' flag.
    ''' </summary>
    Private Shared logmanager As Logging.IWRLogManager = IWRLogManager.getInstance
    Private Shared logger As Logging.ILogAbstract = logmanager.getLogger(GetType(Allg))
    ''' <summary>
    ''' Separate error logger. The catch blocks that report errors write through it, and most of
    ''' them also pass the exception to exManager so the user sees a message.
    ''' </summary>
    Private Shared errorLogger As Logging.ILogAbstract = logmanager.getErrorLogger(GetType(Allg))
    Private Shared exManager As ErrorHandler2.HandledExceptionManager = ErrorHandler2.HandlerManager.getHandledExceptionManager
    ''' <summary>
    ''' Serial numbers paired with their licence values from lic.ini. getScannerLicences replaces
    ''' this with a fresh collection on every call, so no entries from an earlier call remain.
    ''' </summary>
    Private Shared scannerLicences As Collections.Specialized.NameValueCollection

    ''' <summary>
    ''' Loads the machine-wide settings into ralmetec and licence and stamps global.ini with
    ''' LAST_SAVE. It returns True on success. Any exception is logged and shown through exManager,
    ''' and the method returns False; the wait cursor is switched off first so the user is not left
    ''' with a busy pointer.
    ''' </summary>
    Public Shared Function read_ConfigGlobal() As Boolean
        Dim bln As Boolean = True
        Try
            ' This only raises the level. With debugging off, the logger keeps whatever level the
            ' logging setup gave it.
            If ralmetec.bDebugging = True Then logmanager.setLoggingLevel(logger, Logging.IWRLogManager.LOGLEVEL_DEBUG)
            Dim sCfg As String
            Dim objAppData As AppData = AppData.getInstance()
            Dim last_save As String

            With ralmetec
                ' objAppData is the shared AppData instance. The language, the webshop login and
                ' the developer-mode value come from it, not from global.ini.
                .sLanguage = objAppData.pLanguage
                .sPathProg = IWR.IO.Get_CurrentDirectory
                ' The application data folder is built from the SystemDrive environment variable
                ' plus a fixed folder name. global.ini, lic.ini and the Profiles folder are
                ' therefore in the same place for every user of the machine. sPathProfile ends
                ' with a backslash, and read_ConfigProfile and others rely on that when they
                ' append a file name directly.
                .sPathApp = Environment.GetEnvironmentVariable("SystemDrive") & "\my Documents\Device Communicator"
                .sPathProfile = .sPathApp & "\Profiles\"
                ' Per-user folder below local application data. It is created here because the
                ' per-model tmp INI files, the user.ini counters and the scan logs are written
                ' below it.
                .sPathMyDoc = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ixsaNia\RALMETEC"
                If IO.Directory.Exists(ralmetec.sPathMyDoc) = False Then
                    IO.Directory.CreateDirectory(ralmetec.sPathMyDoc)
                End If

                .sActWebShopUser = objAppData.pWebshopUser
                .sActWebShopPWord = objAppData.pWebshopPassword
                .bWebShopLoginRemember = objAppData.pWebshopLoginRemember
                ' get_DropboxFolder returns whether a Dropbox installation was found. Through
                ' ByRef it also fills the path used for the [system.dropbox] placeholder; that
                ' path has a fallback even when the function returns False.
                .bDropBoxExist = get_DropboxFolder(.sDropBoxPath)

                ' Developer mode is on only on the calendar day whose ddMMyyyy text equals the
                ' stored value, so it switches itself off when the day changes. While it is on,
                ' check_LicencePC skips every licence check.
                If objAppData.pDevMode = Format(Now, "ddMMyyyy") Then
                    .bDeveloperMode = True
                Else
                    .bDeveloperMode = False
                End If
            End With
            sCfg = ralmetec.sPathApp & "\global.ini"

            Dim gData = objAppData
            ' An empty LAST_SAVE means this global.ini has not yet been stamped by this method. If
            ' AppData then holds a profile, its admin, licence and global data are saved again
            ' through AppData's save methods. The stamp written just below stops this from
            ' repeating on later starts.
            last_save = IWR.IO.INIRead(sCfg, "GLOBAL", "LAST_SAVE")
            If last_save = String.Empty AndAlso Not gData.pProfile = String.Empty Then
                gData.saveAdminData(gData.pPassword, gData.pQuestion, gData.pAnswer)
                gData.saveLicenceData(gData.pDistributor, gData.pCompany, gData.pCity, gData.pAppType, _
                                      gData.pLicType, gData.pCodeOpn, gData.pCodeCs1504, gData.pCodeComDevice, _
                                      gData.pCodeCipherlab, gData.pCodeScanndy, gData.pCodeCE, gData.pCodeCs3000, gData.pCodeOpn2002, gData.pCodePELNERO, _
                                      gData.pActiveOpn, gData.pActiveCs1504, gData.pActiveComDevice, gData.pActiveClab, _
                                      gData.pActiveScanndy, gData.pActiveCe, gData.pActiveCs3000, gData.pActiveOpn2002, gData.pActivePELNERO)
                gData.saveGlobalData(gData.pProfile, gData.pLicDemo)
            End If

            ' Now is converted to text with the current culture. Only whether LAST_SAVE is empty
            ' is tested above, so the text format does not matter.
            IWR.IO.INIWrite(sCfg, "GLOBAL", "LAST_SAVE", Now)

            gData = Nothing

            With ralmetec

                ' A profile name that is already set wins; the /PROFILE= switch in the startup
                ' handler sets it. Otherwise the last profile stored in global.ini is used, and
                ' "Default" when none is stored.
                If .sProfile = "" Then .sProfile = IWR.IO.INIRead(sCfg, "GLOBAL", "PROFILE", "Default")

            End With

            ' Licence identity from the LIC section of global.ini. check_LicencePC later joins
            ' company, city, app type and fingerprint into the text a scanner key is checked
            ' against, so changing any of these values changes what the stored keys must match.
            With licence
                .sProgram = ralmetec.sAppName
                .sFPrint = ralmetec.sFingerprint
                .sDistributor = IWR.IO.INIRead(sCfg, "LIC", "DISTRIBUTOR")
                .sCompany = IWR.IO.INIRead(sCfg, "LIC", "COMPANY")
                .sCity = IWR.IO.INIRead(sCfg, "LIC", "CITY")
                .sAppType = IWR.IO.INIRead(sCfg, "LIC", "APPTYPE", "full")
                .sLicenceType = IWR.IO.INIRead(sCfg, "LIC", "LICTYPE", "workstation")
                .sLicenceDemo = IWR.IO.INIRead(sCfg, "LIC", "DEMO")
                ' A licence of type "scanner" forces the app type to "runtime", whatever APPTYPE
                ' holds.
                If .sLicenceType = "scanner" Then
                    .sAppType = "runtime"
                End If
            End With
            Return True
        Catch ex As Exception
            ' Clears the wait cursor that may still be on from the calling code, so the error
            ' message is not shown under a busy pointer.
            System.Windows.Forms.Application.UseWaitCursor = False
            errorLogger.Error("read_ConfigGlobal", ex)
            exManager.handleException("Exception " & ex.Message & " occured while starting the application", "Problem while reading the global Configuration", "Call Support", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one profile INI into sProfileContainer. sProfile is either a bare name, looked up as
    ''' &lt;sPathProfile&gt;&lt;name&gt;.ini, or a full path. With blnHauptprofil True this is the
    ''' active profile: the condition profiles are reset and reloaded, and scanner port, polling
    ''' settings and menu states go into the shared state. On success the file also becomes the
    ''' current profile. With False only the container is filled; load_ProfileCondition loads
    ''' condition profiles this way. A missing file shows a message and returns False.
    ''' </summary>
    Public Shared Function read_ConfigProfile(ByVal sProfile As String, ByVal blnHauptprofil As Boolean, ByRef sProfileContainer As profile_structure) As Boolean
        Dim sCfg As String
        Dim sFields As String
        Dim bln As Boolean = True
        Dim sErr As String = ""
        Dim sFPSTemp As String = ""
        Dim i As Integer

        ' Clears the five condition profiles before the field loop reloads them. Without this,
        ' conditions of a previously active profile would survive when the new profile's fields
        ' name none.
        If blnHauptprofil = True Then
            profile.bGroup = False
            profile_Condition1 = Nothing
            profile_Condition2 = Nothing
            profile_Condition3 = Nothing
            profile_Condition4 = Nothing
            profile_Condition5 = Nothing
        End If

        ' A name without a directory part is taken as a profile in the Profiles folder: "Lager"
        ' becomes <sPathProfile>Lager.ini. A full path is used as given.
        If Path.GetFileName(sProfile) = sProfile Then
            sProfile = ralmetec.sPathProfile & sProfile & ".ini"
        End If

        sCfg = sProfile

        ' From here on sProfile holds the bare file name without extension. The error message and
        ' ralmetec.sProfile both receive this form.
        sProfile = Path.GetFileNameWithoutExtension(sProfile)

        If Not File.Exists(sCfg) Then
            bln = False
            sErr = String.Format(translate.GetString("RALMETECFunctions1"), sCfg)
        Else
            Dim myData As AppData = AppData.getInstance()
            ' sProfileContainer is ByRef, so the caller's structure is filled in place. Condition
            ' profiles arrive here as profile_Condition1..5 through load_ProfileCondition.
            With sProfileContainer

                Dim sScannerIni As String

                .sProfileName = sProfile
                .sScanner = IWR.IO.INIRead(sCfg, "SCANNER", "MODEL", "")
                ' Port and polling settings are kept per scanner model in
                ' <sPathMyDoc>\tmp\<model>.ini, not in the profile. Profiles that use the same
                ' model therefore share them. write_ConfigScanner writes the same file and keys.
                sScannerIni = ralmetec.sPathMyDoc & "\tmp\" & .sScanner & ".ini"
                If blnHauptprofil = True Then
                    scDevice.sPort = IWR.IO.INIRead(sScannerIni, "SCANNER", "PORT", "-1")
                    scDevice.sPortBaud = IWR.IO.INIRead(sScannerIni, "SCANNER", "PORTBAUD", "")
                    scDevice.sPortParameter = IWR.IO.INIRead(sScannerIni, "SCANNER", "PORTPARAMETER", "")
                    scDevice.sPortSuffix = IWR.IO.INIRead(sScannerIni, "SCANNER", "PORTSUFFIX", "")

                    ' Flags are stored as CStr text ("True"/"False"). Comparing the uppercased
                    ' value with "TRUE" accepts any casing and treats a missing key as False.
                    ' These assignments overwrite any earlier value of the flags, including one
                    ' set by a /STARTMODE switch.
                    ralmetec.bPollingBetrieb = IWR.IO.INIRead(sScannerIni, "POLLING", "MODE").ToUpper = "TRUE"
                    ralmetec.bPollMorePortsStarted = IWR.IO.INIRead(sScannerIni, "POLLING", "STARTED").ToUpper = "TRUE"
                    ralmetec.bPollFileStarted = IWR.IO.INIRead(sScannerIni, "POLLING", "FILESTARTED").ToUpper = "TRUE"
                    ralmetec.sPollPath = IWR.IO.INIRead(sScannerIni, "POLLING", "PATH")
                    ralmetec.sPollFile = IWR.IO.INIRead(sScannerIni, "POLLING", "FILE")
                    ralmetec.sPollPorts = IWR.IO.INIRead(sScannerIni, "POLLING", "PORTS")
                    ' The numeric polling values are read as text and converted implicitly on
                    ' assignment. The defaults are 1 for the port-to-port wait and 60 for the
                    ' interval. A non-numeric value makes the conversion throw, and this method
                    ' has no catch.
                    ralmetec.lPollPortToPortTime = IWR.IO.INIRead(sScannerIni, "POLLING", "PORTTOPORT_WAIT", "1")
                    ralmetec.lPollIntervall = IWR.IO.INIRead(sScannerIni, "POLLING", "INTERVALL", "60")
                    ralmetec.bPollUseIntervall = IWR.IO.INIRead(sScannerIni, "POLLING", "USEINTERVALL").ToUpper = "TRUE"

                    ralmetec.sPollTime1 = IWR.IO.INIRead(sScannerIni, "POLLING", "TIME1")
                    ralmetec.sPollTime2 = IWR.IO.INIRead(sScannerIni, "POLLING", "TIME2")
                    ralmetec.sPollTime3 = IWR.IO.INIRead(sScannerIni, "POLLING", "TIME3")
                    ralmetec.sPollTime4 = IWR.IO.INIRead(sScannerIni, "POLLING", "TIME4")
                    ralmetec.sPollTime5 = IWR.IO.INIRead(sScannerIni, "POLLING", "TIME5")
                End If

                .bConditions = False
                ' Called without a key, INIRead returns the section's key names, each followed by
                ' a NUL. New Char is that NUL, so the split gives the key names plus one empty
                ' entry after the last NUL: keys 1 and 2 give {"1","2",""}. The loop then replaces
                ' each key name with its value.
                sFields = IWR.IO.INIRead(sCfg, "receiving_Fields")
                .FieldPropertyString = sFields.Split(New Char)
                .FieldCount = 0
                For i = 0 To .FieldPropertyString.Length - 1
                    ' Skips the empty entry after the final NUL, and the single empty entry an
                    ' empty section yields. FieldCount becomes the index after the last processed
                    ' entry. With keys 1 and 2 it is 2, while the array keeps length 3.
                    If .FieldPropertyString(i) = "" Then Continue For
                    sFPSTemp = IWR.IO.INIRead(sCfg, "receiving_Fields", .FieldPropertyString(i))
                    ' Field definitions are pipe-separated property lists. Check_Kompatible pads
                    ' shorter lists and fills defaults, so the fixed field_settings indexes used
                    ' below stay inside the array.
                    sFPSTemp = Check_Kompatible(sFPSTemp)
                    Dim arrSplitted As String() = sFPSTemp.Split(New Char() {CChar("|")})
                    ' The normalised definition replaces the key name in place, so index i keeps
                    ' the order the keys have in the file.
                    .FieldPropertyString(i) = sFPSTemp

                    ' Any field flagged as header marks the container as grouped.
                    If arrSplitted(field_settings.Header) = True Then
                        .bGroup = True
                    End If

                    ' Each field has five condition slots of the form "x=profile". A slot that
                    ' names a profile loads it into the matching shared profile_Condition1..5 and
                    ' marks the container as conditional. Every field is checked, so a later
                    ' field's non-empty slot replaces what an earlier field loaded into the same
                    ' condition.
                    If blnHauptprofil = True Then

                        If load_ProfileCondition(arrSplitted(field_settings.choose1), profile_Condition1) = True Then .bConditions = True

                        If load_ProfileCondition(arrSplitted(field_settings.choose2), profile_Condition2) = True Then .bConditions = True

                        If load_ProfileCondition(arrSplitted(field_settings.choose3), profile_Condition3) = True Then .bConditions = True

                        If load_ProfileCondition(arrSplitted(field_settings.choose4), profile_Condition4) = True Then .bConditions = True

                        If load_ProfileCondition(arrSplitted(field_settings.choose5), profile_Condition5) = True Then .bConditions = True

                    End If

                    .FieldCount = i + 1
                Next i

                ' Order column index, -1 for none. An index above the field count is reset to -1:
                ' with 3 fields, an orderColumn of 5 becomes -1, while 3 is kept because the test
                ' is strictly less-than.
                .iOrderColumn = IWR.IO.INIRead(sCfg, "misc", "orderColumn", "-1")

                'auf kompatibilität prüfen

                If .FieldCount < .iOrderColumn Then
                    .iOrderColumn = -1
                End If

                Dim menuItem As menu_structure
                ' Menu visibility is stored per control name in the MENU section, and a missing
                ' key means checked. The admin login and user entries are set to checked whatever
                ' the file holds. Each copy, changed or not, is stored into dicActMenu under its
                ' control name; write_ConfigProfile writes back only the unchecked ones.
                If blnHauptprofil = True Then
                    For Each menuItem In dicMenu.Values
                        If menuItem.control_Name = "mnUAdminLogin" Or menuItem.control_Name = "tsUser" Then
                            menuItem.checkboxState = CheckBoxState.CHECKED
                        Else
                            menuItem.checkboxState = IWR.IO.INIRead(sCfg, "MENU", menuItem.control_Name, CheckBoxState.CHECKED)
                        End If
                        dicActMenu(menuItem.control_Name) = menuItem
                    Next
                End If

                ' Flag and number settings get text defaults such as "0" or "-1" and are converted
                ' on assignment to the container's field types.
                .FileEnabled = IWR.IO.INIRead(sCfg, "export_file", "enabled", "0")
                .FilePath = IWR.IO.INIRead(sCfg, "export_file", "path")
                .FileName = IWR.IO.INIRead(sCfg, "export_file", "file")
                .FileMode = IWR.IO.INIRead(sCfg, "export_file", "mode", "-1")
                .FileFormat_T = IWR.IO.INIRead(sCfg, "export_file", "format_t", "0")
                .FileFormat_V = IWR.IO.INIRead(sCfg, "export_file", "format_v", "0")
                .FileFormat_T_Char = IWR.IO.INIRead(sCfg, "export_file", "format_t_char")
                .FileFormat_V_top = IWR.IO.INIRead(sCfg, "export_file", "format_v_top")
                .FileFormat_V_body = IWR.IO.INIRead(sCfg, "export_file", "format_v_body")
                .FileFormat_V_bottom = IWR.IO.INIRead(sCfg, "export_file", "format_v_bottom")
                ' Multi-line templates are stored on one INI line, with "[13]" in place of each
                ' line break. write_ConfigProfile does the reverse replacement before saving, so
                ' these two steps must stay paired.
                .FileFormat_V_top = .FileFormat_V_top.Replace("[13]", vbNewLine)
                .FileFormat_V_body = .FileFormat_V_body.Replace("[13]", vbNewLine)
                .FileFormat_V_bottom = .FileFormat_V_bottom.Replace("[13]", vbNewLine)
                .FileExEnabled = IWR.IO.INIRead(sCfg, "export_file", "ex_enabled", "0")
                .FileExProg = IWR.IO.INIRead(sCfg, "export_file", "ex_prog")
                .FileExParam = IWR.IO.INIRead(sCfg, "export_file", "ex_param")

                .ExcelEnabled = IWR.IO.INIRead(sCfg, "export_excel", "enabled", "0")
                .ExcelFile = IWR.IO.INIRead(sCfg, "export_excel", "file")
                .ExcelPath = IWR.IO.INIRead(sCfg, "export_excel", "path")
                .ExcelMode = IWR.IO.INIRead(sCfg, "export_excel", "mode", "-1")
                .ExcelStart = IWR.IO.INIRead(sCfg, "export_excel", "start", "-1")

                .KeyboardEnabled = IWR.IO.INIRead(sCfg, "export_keyboard", "enabled", "0")
                .KeyboardApplication = IWR.IO.INIRead(sCfg, "export_keyboard", "application")
                .KeyboardAction = IWR.IO.INIRead(sCfg, "export_keyboard", "action", "None")
                .KeyboardWaitSec = IWR.IO.INIRead(sCfg, "export_keyboard", "waitsec", "0")
                .KeyboardFields = IWR.IO.INIRead(sCfg, "export_keyboard", "keyboard_fields", "")
                .KeyboardHeader = IWR.IO.INIRead(sCfg, "export_keyboard", "keyboard_header", "")
                .KeyboardFooter = IWR.IO.INIRead(sCfg, "export_keyboard", "keyboard_footer", "")

                .PrintEnabled = IWR.IO.INIRead(sCfg, "export_print", "enabled", "0")
                .PrintLayout = IWR.IO.INIRead(sCfg, "export_print", "layout")
                .PrintPrinter = IWR.IO.INIRead(sCfg, "export_print", "printer")
                .PrintType = IWR.IO.INIRead(sCfg, "export_print", "type", "1")
                .PrintDialog = IWR.IO.INIRead(sCfg, "export_print", "dialog", "1")
                .PrintCount = IWR.IO.INIRead(sCfg, "export_print", "count", "1")
                .PrintOrder = IWR.IO.INIRead(sCfg, "export_print", "order", "")

                .MailEnabled = IWR.IO.INIRead(sCfg, "export_mail", "enabled", "0")
                .MailSMTP = IWR.IO.INIRead(sCfg, "export_mail", "smtp")
                .MailSSL = IWR.IO.INIRead(sCfg, "export_mail", "ssl", "0")
                .MailUser = IWR.IO.INIRead(sCfg, "export_mail", "user")
                .MailPassword = IWR.IO.INIRead(sCfg, "export_mail", "password")
                .MailSender = IWR.IO.INIRead(sCfg, "export_mail", "sender")
                .MailTo = IWR.IO.INIRead(sCfg, "export_mail", "mailto")
                .MailSubject = IWR.IO.INIRead(sCfg, "export_mail", "subject")
                .MailBody = IWR.IO.INIRead(sCfg, "export_mail", "body")
                .MailSendAsText = IWR.IO.INIRead(sCfg, "export_mail", "sendastext", "0")
                .MailSendAsAttachment = IWR.IO.INIRead(sCfg, "export_mail", "sendasattachment", "0")

                .FtpEnabled = IWR.IO.INIRead(sCfg, "export_ftp", "enabled", "0")
                .FtpServer = IWR.IO.INIRead(sCfg, "export_ftp", "server")
                .FtpPort = IWR.IO.INIRead(sCfg, "export_ftp", "port")
                .FtpAscii = IWR.IO.INIRead(sCfg, "export_ftp", "ascii", "0")
                .FtpPassiv = IWR.IO.INIRead(sCfg, "export_ftp", "passiv", "0")
                .FtpSSL = IWR.IO.INIRead(sCfg, "export_ftp", "ssl", "0")
                .FtpUser = IWR.IO.INIRead(sCfg, "export_ftp", "user")
                .FtpPassword = IWR.IO.INIRead(sCfg, "export_ftp", "password")
                .FtpPathServer = IWR.IO.INIRead(sCfg, "export_ftp", "path")

                .WebEnabled = IWR.IO.INIRead(sCfg, "export_web", "enabled", "0")
                .WebUrl = IWR.IO.INIRead(sCfg, "export_web", "url")
                .WebBrowserStart = IWR.IO.INIRead(sCfg, "export_web", "browserstart", "0")
                .WebScriptEnabled = IWR.IO.INIRead(sCfg, "export_web", "script_enabled", "0")
                .WebReqEnabled = IWR.IO.INIRead(sCfg, "export_web", "request_enabled", "0")
                .WebRet = IWR.IO.INIRead(sCfg, "export_web", "retstring")
                .WebFormname = IWR.IO.INIRead(sCfg, "export_web", "formname")
                .webReqHtml1 = IWR.IO.INIRead(sCfg, "export_web", "req_html1")
                .webReqHtml2 = IWR.IO.INIRead(sCfg, "export_web", "req_html2")
                .webReqHtml3 = IWR.IO.INIRead(sCfg, "export_web", "req_html3")
                .webReqHtml4 = IWR.IO.INIRead(sCfg, "export_web", "req_html4")
                .webReqHtml5 = IWR.IO.INIRead(sCfg, "export_web", "req_html5")
                .webReqHtml6 = IWR.IO.INIRead(sCfg, "export_web", "req_html6")
                .webReqValue1 = IWR.IO.INIRead(sCfg, "export_web", "req_value1")
                .webReqValue2 = IWR.IO.INIRead(sCfg, "export_web", "req_value2")
                .webReqValue3 = IWR.IO.INIRead(sCfg, "export_web", "req_value3")
                .webReqValue4 = IWR.IO.INIRead(sCfg, "export_web", "req_value4")
                .webReqValue5 = IWR.IO.INIRead(sCfg, "export_web", "req_value5")
                .webReqValue6 = IWR.IO.INIRead(sCfg, "export_web", "req_value6")
                ' True when the profile file contains the [app.webshopuser] placeholder anywhere,
                ' in any casing. Show_WebLogin uses this to decide whether a webshop login is
                ' needed.
                .webHasLogin = check_WebLoginUsed(sCfg)
                .webReqFree = IWR.IO.INIRead(sCfg, "export_web", "reqfree_enabled", "0")
                .webReqFreeHeader = IWR.IO.INIRead(sCfg, "export_web", "reqfree_header")
                .webReqFreeBody = IWR.IO.INIRead(sCfg, "export_web", "reqfree_body")
                .webReqFreeFooter = IWR.IO.INIRead(sCfg, "export_web", "reqfree_footer")
                .webReqFreeUrl = IWR.IO.INIRead(sCfg, "export_web", "reqfree_url")

                .dbEnabled = IWR.IO.INIRead(sCfg, "export_db", "enabled", "0")
                .dbType = IWR.IO.INIRead(sCfg, "export_db", "type")
                .dbServer = IWR.IO.INIRead(sCfg, "export_db", "server")
                .dbPort = IWR.IO.INIRead(sCfg, "export_db", "port")
                .dbServerMode = IWR.IO.INIRead(sCfg, "export_db", "servermode", "0")
                .dbStoredProcSingleMode = IWR.IO.INIRead(sCfg, "export_db", "storedproceduremode", "1")
                .dbFile = IWR.IO.INIRead(sCfg, "export_db", "file")
                .dbName = IWR.IO.INIRead(sCfg, "export_db", "dbname")
                .dbUser = IWR.IO.INIRead(sCfg, "export_db", "user")
                .dbPassword = IWR.IO.INIRead(sCfg, "export_db", "password")
                .dbAuth = IWR.IO.INIRead(sCfg, "export_db", "authentification")
                .dbStoredProc = IWR.IO.INIRead(sCfg, "export_db", "storedprocedure")
                .dbCatalog = IWR.IO.INIRead(sCfg, "export_db", "catalog")

                ' Lookup settings. init_LookupDB builds the connection from them, and
                ' get_LookupVariable uses key, value, catalog and viewfields for the query.
                .lkEnabled = IWR.IO.INIRead(sCfg, "lookup", "enabled", "0")
                .lkType = IWR.IO.INIRead(sCfg, "lookup", "type")
                .lkServer = IWR.IO.INIRead(sCfg, "lookup", "server")
                .lkPort = IWR.IO.INIRead(sCfg, "lookup", "port")
                .lkServerMode = IWR.IO.INIRead(sCfg, "lookup", "servermode", "0")
                .lkFile = IWR.IO.INIRead(sCfg, "lookup", "file")
                .lkName = IWR.IO.INIRead(sCfg, "lookup", "dbname")
                .lkUser = IWR.IO.INIRead(sCfg, "lookup", "user")
                .lkPassword = IWR.IO.INIRead(sCfg, "lookup", "password")
                .lkAuth = IWR.IO.INIRead(sCfg, "lookup", "authentification")
                .lkCatalog = IWR.IO.INIRead(sCfg, "lookup", "catalog")
                .lkKey = IWR.IO.INIRead(sCfg, "lookup", "key")
                .lkValue = IWR.IO.INIRead(sCfg, "lookup", "value")
                .lkViewFields = IWR.IO.INIRead(sCfg, "lookup", "viewfields")

                .appVar1_Desc = IWR.IO.INIRead(sCfg, "app_var", "var1_desc")
                .appVar2_Desc = IWR.IO.INIRead(sCfg, "app_var", "var2_desc")
                .appVar3_Desc = IWR.IO.INIRead(sCfg, "app_var", "var3_desc")
                .appVar4_Desc = IWR.IO.INIRead(sCfg, "app_var", "var4_desc")
                .appVar5_Desc = IWR.IO.INIRead(sCfg, "app_var", "var5_desc")
                .appVar1_Value = IWR.IO.INIRead(sCfg, "app_var", "var1_value")
                .appVar2_Value = IWR.IO.INIRead(sCfg, "app_var", "var2_value")
                .appVar3_Value = IWR.IO.INIRead(sCfg, "app_var", "var3_value")
                .appVar4_Value = IWR.IO.INIRead(sCfg, "app_var", "var4_value")
                .appVar5_Value = IWR.IO.INIRead(sCfg, "app_var", "var5_value")
                ' The active profile's application variables become the values replace_Variable
                ' puts in for [app.variable1] to [app.variable5].
                If blnHauptprofil = True Then
                    ralmetec.appVar1 = .appVar1_Value
                    ralmetec.appVar2 = .appVar2_Value
                    ralmetec.appVar3 = .appVar3_Value
                    ralmetec.appVar4 = .appVar4_Value
                    ralmetec.appVar5 = .appVar5_Value
                End If
                .appVisible1 = IWR.IO.INIRead(sCfg, "app_var", "var1_visible", "0")
                .appVisible2 = IWR.IO.INIRead(sCfg, "app_var", "var2_visible", "0")
                .appVisible3 = IWR.IO.INIRead(sCfg, "app_var", "var3_visible", "0")
                .appVisible4 = IWR.IO.INIRead(sCfg, "app_var", "var4_visible", "0")
                .appVisible5 = IWR.IO.INIRead(sCfg, "app_var", "var5_visible", "0")
                .appUpdate1 = IWR.IO.INIRead(sCfg, "app_var", "var1_update", "0")
                .appUpdate2 = IWR.IO.INIRead(sCfg, "app_var", "var2_update", "0")
                .appUpdate3 = IWR.IO.INIRead(sCfg, "app_var", "var3_update", "0")
                .appUpdate4 = IWR.IO.INIRead(sCfg, "app_var", "var4_update", "0")
                .appUpdate5 = IWR.IO.INIRead(sCfg, "app_var", "var5_update", "0")
                .appMust1 = IWR.IO.INIRead(sCfg, "app_var", "var1_must", "0")
                .appMust2 = IWR.IO.INIRead(sCfg, "app_var", "var2_must", "0")
                .appMust3 = IWR.IO.INIRead(sCfg, "app_var", "var3_must", "0")
                .appMust4 = IWR.IO.INIRead(sCfg, "app_var", "var4_must", "0")
                .appMust5 = IWR.IO.INIRead(sCfg, "app_var", "var5_must", "0")
                .appSave1 = IWR.IO.INIRead(sCfg, "app_var", "var1_save", "1")
                .appSave2 = IWR.IO.INIRead(sCfg, "app_var", "var2_save", "1")
                .appSave3 = IWR.IO.INIRead(sCfg, "app_var", "var3_save", "1")
                .appSave4 = IWR.IO.INIRead(sCfg, "app_var", "var4_save", "1")
                .appSave5 = IWR.IO.INIRead(sCfg, "app_var", "var5_save", "1")
                .appHID = IWR.IO.INIRead(sCfg, "app_var", "hid", "0")
                .appWindowsActive = IWR.IO.INIRead(sCfg, "app_var", "windowactiv", "0")

                .viewSkin = IWR.IO.INIRead(sCfg, "misc", "skin", "std")
                .soDelScans = IWR.IO.INIRead(sCfg, "misc", "delscans", "1")
                .soDelView = IWR.IO.INIRead(sCfg, "misc", "delview", "1")
                .soSetClock = IWR.IO.INIRead(sCfg, "misc", "setclock", "1")
                .soScanLog = IWR.IO.INIRead(sCfg, "misc", "scanlog", "1")
                ' The import field list feeds the import block of get_Variables. The separator
                ' defaults to ";" when the profile stores none.
                .ImportPath = IWR.IO.INIRead(sCfg, "import_file", "path")
                .ImportFile = IWR.IO.INIRead(sCfg, "import_file", "file")
                .ImportFields = IWR.IO.INIRead(sCfg, "import_file", "fields")
                .ImportTrenner = IWR.IO.INIRead(sCfg, "import_file", "separator", ";")

                ' Sync settings for up to three transfers in each direction, each with a target, a
                ' path and a delete flag. The flags default to "0"; the targets and paths default
                ' to empty.
                .syncAuto = IWR.IO.INIRead(sCfg, "sync", "auto", "0")
                .syncToCe1 = IWR.IO.INIRead(sCfg, "sync", "toce1")
                .syncToCe2 = IWR.IO.INIRead(sCfg, "sync", "toce2")
                .syncToCe3 = IWR.IO.INIRead(sCfg, "sync", "toce3")
                .syncToCePath1 = IWR.IO.INIRead(sCfg, "sync", "toce1_path")
                .syncToCePath2 = IWR.IO.INIRead(sCfg, "sync", "toce2_path")
                .syncToCePath3 = IWR.IO.INIRead(sCfg, "sync", "toce3_path")
                .syncToPC1 = IWR.IO.INIRead(sCfg, "sync", "topc1")
                .syncToPC2 = IWR.IO.INIRead(sCfg, "sync", "topc2")
                .syncToPC3 = IWR.IO.INIRead(sCfg, "sync", "topc3")

                .syncToPcPath1 = IWR.IO.INIRead(sCfg, "sync", "topc1_path")
                .syncToPcPath2 = IWR.IO.INIRead(sCfg, "sync", "topc2_path")
                .syncToPcPath3 = IWR.IO.INIRead(sCfg, "sync", "topc3_path")

                .syncCeDel1 = IWR.IO.INIRead(sCfg, "sync", "cedel1", "0")
                .syncCeDel2 = IWR.IO.INIRead(sCfg, "sync", "cedel2", "0")
                .syncCeDel3 = IWR.IO.INIRead(sCfg, "sync", "cedel3", "0")
                .syncPcDel1 = IWR.IO.INIRead(sCfg, "sync", "pcdel1", "0")
                .syncPcDel2 = IWR.IO.INIRead(sCfg, "sync", "pcdel2", "0")
                .syncPcDel3 = IWR.IO.INIRead(sCfg, "sync", "pcdel3", "0")

                .viewGoRead = IWR.IO.INIRead(sCfg, "view", "goread", "1")
                .viewGoSave = IWR.IO.INIRead(sCfg, "view", "gosave", "1")
                .viewGoDel = IWR.IO.INIRead(sCfg, "view", "godel", "1")
                ' The godel value just read is replaced by the delscans setting, so the view's
                ' delete option follows soDelScans. write_ConfigProfile still writes viewGoDel
                ' under the godel key.
                .viewGoDel = .soDelScans
                .viewExAction = IWR.IO.INIRead(sCfg, "view", "exaction", "1")
                .viewExAction1 = IWR.IO.INIRead(sCfg, "view", "exaction1", "1")
                .viewExAction2 = IWR.IO.INIRead(sCfg, "view", "exaction2", "1")
                .viewExAction3 = IWR.IO.INIRead(sCfg, "view", "exaction3", "1")
                .viewExAction4 = IWR.IO.INIRead(sCfg, "view", "exaction4", "1")
                .viewExAction5 = IWR.IO.INIRead(sCfg, "view", "exaction5", "1")
                .viewExAction6 = IWR.IO.INIRead(sCfg, "view", "exaction6", "1")
                .viewExAction7 = IWR.IO.INIRead(sCfg, "view", "exaction7", "1")
                .viewExActionShowAllDestinations = IWR.IO.INIRead(sCfg, "view", "exaction_showAllDest", "0")
                .viewExDevice = IWR.IO.INIRead(sCfg, "view", "exdevice", "1")
                .viewExProfil = IWR.IO.INIRead(sCfg, "view", "exprofil", "0")
                .viewExProfil1 = IWR.IO.INIRead(sCfg, "view", "exprofil1", "0")
                .viewExProfil2 = IWR.IO.INIRead(sCfg, "view", "exprofil2", "0")
                .viewExProfil3 = IWR.IO.INIRead(sCfg, "view", "exprofil3", "0")

                ' Captions default to the translated standard texts of the current UI language
                ' when the profile stores none. The three profile captions further down have no
                ' default and stay empty.
                .viewExActionText = IWR.IO.INIRead(sCfg, "view", "exactiontext", translate.GetString("uc_EB_Action"))
                .viewExAction1Text = IWR.IO.INIRead(sCfg, "view", "exaction1text", translate.GetString("uc_EB_Action1"))
                .viewExAction2Text = IWR.IO.INIRead(sCfg, "view", "exaction2text", translate.GetString("uc_EB_Action2"))
                .viewExAction3Text = IWR.IO.INIRead(sCfg, "view", "exaction3text", translate.GetString("uc_EB_Action3"))
                .viewExAction4Text = IWR.IO.INIRead(sCfg, "view", "exaction4text", translate.GetString("uc_EB_Action4"))
                .viewExAction5Text = IWR.IO.INIRead(sCfg, "view", "exaction5text", translate.GetString("uc_EB_Action5"))
                .viewExAction6Text = IWR.IO.INIRead(sCfg, "view", "exaction6text", translate.GetString("uc_EB_Action6"))
                .viewExAction7Text = IWR.IO.INIRead(sCfg, "view", "exaction7text", translate.GetString("uc_EB_Action7"))
                .viewExDeviceText = IWR.IO.INIRead(sCfg, "view", "exdevicetext", translate.GetString("uc_EB_Scanner"))
                .viewExProfilText = IWR.IO.INIRead(sCfg, "view", "exprofiltext", translate.GetString("uc_EB_Profil"))
                .viewExProfil1Text = IWR.IO.INIRead(sCfg, "view", "exprofil1text")
                .viewExProfil2Text = IWR.IO.INIRead(sCfg, "view", "exprofil2text")
                .viewExProfil3Text = IWR.IO.INIRead(sCfg, "view", "exprofil3text")
                .viewExProfil1File = IWR.IO.INIRead(sCfg, "view", "exprofil1file")
                .viewExProfil2File = IWR.IO.INIRead(sCfg, "view", "exprofil2file")
                .viewExProfil3File = IWR.IO.INIRead(sCfg, "view", "exprofil3file")

                ' Actions after a transfer, one set for success (ok) and one for failure (nok).
                ' The message flags default to on and the program-start flags to off.
                .nbActionEnabled = IWR.IO.INIRead(sCfg, "nb_action", "enabled", "0")
                .nbActionOkAppEnabled = IWR.IO.INIRead(sCfg, "nb_action", "ok_app_enabled", "0")
                .nbActionOkMsgEnabled = IWR.IO.INIRead(sCfg, "nb_action", "ok_msg_enabled", "1")
                .nbActionOkMsg = IWR.IO.INIRead(sCfg, "nb_action", "ok_msg")
                .nbActionOkExProg = IWR.IO.INIRead(sCfg, "nb_action", "ok_app")
                .nbActionOkExProgParam = IWR.IO.INIRead(sCfg, "nb_action", "ok_app_param")
                .nbActionNOkAppEnabled = IWR.IO.INIRead(sCfg, "nb_action", "nok_app_enabled", "0")
                .nbActionNOkMsgEnabled = IWR.IO.INIRead(sCfg, "nb_action", "nok_msg_enabled", "1")
                .nbActionNOkMsg = IWR.IO.INIRead(sCfg, "nb_action", "nok_msg")
                .nbActionNOkExProg = IWR.IO.INIRead(sCfg, "nb_action", "nok_app")
                .nbActionNOkExProgParam = IWR.IO.INIRead(sCfg, "nb_action", "nok_app_param")

            End With
        End If

        ' A missing file is the only failure path. Its message is titled with the bare profile
        ' name.
        If bln = False Then
            IWR.Allg.show_ErrorMessage(sErr, MsgBoxStyle.Critical, sProfile)
        Else
            ' Only the active profile becomes ralmetec.sProfile and is snapshotted into
            ' profile_last. write_ConfigProfile takes the same snapshot after saving, so
            ' profile_last holds the last loaded or saved state.
            If blnHauptprofil Then
                ralmetec.sProfile = sProfile
                profile_last = profile.Clone
                ' A profile opened from another folder is copied into the Profiles folder under
                ' its own name, overwriting a file of that name. The test compares lowercased
                ' paths and appends a backslash to the directory because sPathProfile ends with
                ' one; a file already in the Profiles folder is therefore not copied onto itself.
                If Not Path.GetDirectoryName(sCfg).ToLower & "\" = ralmetec.sPathProfile.ToLower Then
                    File.Copy(sCfg, ralmetec.sPathProfile & ralmetec.sProfile & ".ini", True)
                End If
            End If
        End If
        Return bln
    End Function

    ''' <summary>
    ''' Normalises one field definition to at least 18 pipe-separated parts and fills defaults in
    ''' four properties. Example: "A|B" has 2 parts, so 16 pipes are appended, giving 18 parts with
    ''' the last 16 empty. Empty Vorschub and SignColumnTrue parts then become "0", and empty
    ''' TimeTranslateIndex and MultiExportEnabled parts become "1". Lists with 18 or more parts keep
    ''' their count.
    ''' </summary>
    Private Shared Function Check_Kompatible(ByVal FieldPropertyString As String) As String
        Check_Kompatible = ""
        Dim iAnzahlOptionen As Integer

        iAnzahlOptionen = FieldPropertyString.Split(New Char() {CChar("|")}).Length
        If iAnzahlOptionen < 18 Then FieldPropertyString = FieldPropertyString & New String("|", 18 - iAnzahlOptionen)

        Dim arrSplitted As String() = FieldPropertyString.Split(New Char() {CChar("|")})

        If arrSplitted(FeldProperty.Vorschub) = String.Empty Then arrSplitted(FeldProperty.Vorschub) = "0"
        If arrSplitted(FeldProperty.SignColumnTrue) = String.Empty Then arrSplitted(FeldProperty.SignColumnTrue) = "0"
        If arrSplitted(FeldProperty.TimeTranslateIndex) = String.Empty Then arrSplitted(FeldProperty.TimeTranslateIndex) = "1"
        If arrSplitted(FeldProperty.MultiExportEnabled) = String.Empty Then arrSplitted(FeldProperty.MultiExportEnabled) = "1"

        ' Rejoins the parts with a pipe before each one and then drops the first character:
        ' {"A","B"} gives "|A|B" and then "A|B".
        For i = 0 To arrSplitted.Length - 1
            Check_Kompatible = Check_Kompatible & "|" & arrSplitted(i)
        Next i

        Check_Kompatible = Check_Kompatible.Substring(1)

    End Function

    ''' <summary>
    ''' Saves the shared profile, not a container passed in, under the name sProfile in the Profiles
    ''' folder. The scanner's port and polling file is written first. Returns False after a message
    ''' when the current user cannot write the file or it is read-only; otherwise True.
    ''' </summary>
    Public Shared Function write_ConfigProfile(ByVal sProfile As String) As Boolean
        Dim sCfg As String
        Dim bln As Boolean = True
        Dim sErr As String = ""

        sCfg = ralmetec.sPathProfile & sProfile & ".ini"
        ' Rights are checked before any write. On a denied file neither the profile nor the
        ' scanner file is touched.
        If Not check_Rights(sCfg) Then
            IWR.Allg.show_Message(String.Format(translate.GetString("Err_Rechte1"), sCfg) & vbNewLine & _
                                  String.Format(translate.GetString("Err_Rechte2")) & vbNewLine & _
                                  vbNewLine & String.Format(translate.GetString("Err_Rechte3")), MsgBoxStyle.Critical)
            Return False
        Else

            With profile

                ' Port and polling settings go into the per-model tmp file, which
                ' read_ConfigProfile reads back for the active profile.
                write_ConfigScanner()

                IWR.IO.INIWrite(sCfg, "SCANNER", "MODEL", .sScanner)

                IWR.IO.INIWrite(sCfg, "receiving_fields")
                ' Fields are written under keys 1..FieldCount, whatever names they were read from.
                ' read_ConfigProfile reads them back in file order, so the key names only need to
                ' be unique.
                For i = 0 To .FieldCount - 1
                    IWR.IO.INIWrite(sCfg, "receiving_fields", (i + 1).ToString, .FieldPropertyString(i))
                Next

                IWR.IO.INIWrite(sCfg, "export_file", "enabled", .FileEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_file", "path", .FilePath)
                IWR.IO.INIWrite(sCfg, "export_file", "file", .FileName)
                IWR.IO.INIWrite(sCfg, "export_file", "mode", .FileMode.ToString)
                IWR.IO.INIWrite(sCfg, "export_file", "format_t", .FileFormat_T.ToString)
                IWR.IO.INIWrite(sCfg, "export_file", "format_v", .FileFormat_V.ToString)
                IWR.IO.INIWrite(sCfg, "export_file", "format_t_char", .FileFormat_T_Char)
                ' Line breaks are encoded as "[13]" because an INI value occupies a single line.
                ' read_ConfigProfile turns them back into vbNewLine.
                IWR.IO.INIWrite(sCfg, "export_file", "format_v_top", .FileFormat_V_top.Replace(vbNewLine, "[13]"))
                IWR.IO.INIWrite(sCfg, "export_file", "format_v_body", .FileFormat_V_body.Replace(vbNewLine, "[13]"))
                IWR.IO.INIWrite(sCfg, "export_file", "format_v_bottom", .FileFormat_V_bottom.Replace(vbNewLine, "[13]"))
                IWR.IO.INIWrite(sCfg, "export_file", "ex_enabled", .FileExEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_file", "ex_prog", .FileExProg)
                IWR.IO.INIWrite(sCfg, "export_file", "ex_param", .FileExParam)

                IWR.IO.INIWrite(sCfg, "export_excel", "enabled", .ExcelEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_excel", "file", .ExcelFile)
                IWR.IO.INIWrite(sCfg, "export_excel", "path", .ExcelPath)
                IWR.IO.INIWrite(sCfg, "export_excel", "mode", .ExcelMode.ToString)
                IWR.IO.INIWrite(sCfg, "export_excel", "start", .ExcelStart.ToString)

                IWR.IO.INIWrite(sCfg, "export_keyboard", "enabled", .KeyboardEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "application", .KeyboardApplication)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "action", .KeyboardAction)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "waitsec", .KeyboardWaitSec.ToString)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "keyboard_fields", .KeyboardFields)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "keyboard_header", .KeyboardHeader)
                IWR.IO.INIWrite(sCfg, "export_keyboard", "keyboard_footer", .KeyboardFooter)

                IWR.IO.INIWrite(sCfg, "export_print", "enabled", .PrintEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_print", "dialog", .PrintDialog.ToString)
                IWR.IO.INIWrite(sCfg, "export_print", "layout", .PrintLayout)
                IWR.IO.INIWrite(sCfg, "export_print", "printer", .PrintPrinter)
                IWR.IO.INIWrite(sCfg, "export_print", "type", .PrintType.ToString)
                IWR.IO.INIWrite(sCfg, "export_print", "count", .PrintCount.ToString)
                IWR.IO.INIWrite(sCfg, "export_print", "order", .PrintOrder)

                IWR.IO.INIWrite(sCfg, "export_mail", "enabled", .MailEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_mail", "smtp", .MailSMTP)
                IWR.IO.INIWrite(sCfg, "export_mail", "ssl", .MailSSL.ToString)
                IWR.IO.INIWrite(sCfg, "export_mail", "user", .MailUser)
                IWR.IO.INIWrite(sCfg, "export_mail", "password", .MailPassword)
                IWR.IO.INIWrite(sCfg, "export_mail", "subject", .MailSubject)
                IWR.IO.INIWrite(sCfg, "export_mail", "mailto", .MailTo)
                IWR.IO.INIWrite(sCfg, "export_mail", "sender", .MailSender)
                IWR.IO.INIWrite(sCfg, "export_mail", "body", .MailBody)
                IWR.IO.INIWrite(sCfg, "export_mail", "sendastext", .MailSendAsText.ToString)
                IWR.IO.INIWrite(sCfg, "export_mail", "sendasattachment", .MailSendAsAttachment.ToString)

                IWR.IO.INIWrite(sCfg, "export_ftp", "enabled", .FtpEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_ftp", "ascii", .FtpAscii.ToString)
                IWR.IO.INIWrite(sCfg, "export_ftp", "passiv", .FtpPassiv.ToString)
                IWR.IO.INIWrite(sCfg, "export_ftp", "password", .FtpPassword)
                IWR.IO.INIWrite(sCfg, "export_ftp", "path", .FtpPathServer)
                IWR.IO.INIWrite(sCfg, "export_ftp", "port", .FtpPort)
                IWR.IO.INIWrite(sCfg, "export_ftp", "server", .FtpServer)
                IWR.IO.INIWrite(sCfg, "export_ftp", "ssl", .FtpSSL.ToString)
                IWR.IO.INIWrite(sCfg, "export_ftp", "user", .FtpUser)

                IWR.IO.INIWrite(sCfg, "export_web", "enabled", .WebEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_web", "url", .WebUrl)
                IWR.IO.INIWrite(sCfg, "export_web", "browserstart", .WebBrowserStart.ToString)
                IWR.IO.INIWrite(sCfg, "export_web", "script_enabled", .WebScriptEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_web", "request_enabled", .WebReqEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_web", "retstring", .WebRet)
                IWR.IO.INIWrite(sCfg, "export_web", "formname", .WebFormname)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html1", .webReqHtml1)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html2", .webReqHtml2)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html3", .webReqHtml3)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html4", .webReqHtml4)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html5", .webReqHtml5)
                IWR.IO.INIWrite(sCfg, "export_web", "req_html6", .webReqHtml6)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value1", .webReqValue1)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value2", .webReqValue2)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value3", .webReqValue3)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value4", .webReqValue4)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value5", .webReqValue5)
                IWR.IO.INIWrite(sCfg, "export_web", "req_value6", .webReqValue6)
                IWR.IO.INIWrite(sCfg, "export_web", "reqfree_enabled", .webReqFree.ToString)
                IWR.IO.INIWrite(sCfg, "export_web", "reqfree_header", .webReqFreeHeader)
                IWR.IO.INIWrite(sCfg, "export_web", "reqfree_body", .webReqFreeBody)
                IWR.IO.INIWrite(sCfg, "export_web", "reqfree_footer", .webReqFreeFooter)
                IWR.IO.INIWrite(sCfg, "export_web", "reqfree_url", .webReqFreeUrl)


                IWR.IO.INIWrite(sCfg, "export_db", "enabled", .dbEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "export_db", "type", .dbType)
                IWR.IO.INIWrite(sCfg, "export_db", "server", .dbServer)
                IWR.IO.INIWrite(sCfg, "export_db", "port", .dbPort)
                IWR.IO.INIWrite(sCfg, "export_db", "servermode", .dbServerMode.ToString)
                IWR.IO.INIWrite(sCfg, "export_db", "storedproceduremode", .dbStoredProcSingleMode.ToString)
                IWR.IO.INIWrite(sCfg, "export_db", "file", .dbFile)
                IWR.IO.INIWrite(sCfg, "export_db", "dbname", .dbName)
                IWR.IO.INIWrite(sCfg, "export_db", "user", .dbUser)
                IWR.IO.INIWrite(sCfg, "export_db", "password", .dbPassword)
                IWR.IO.INIWrite(sCfg, "export_db", "authentification", .dbAuth)
                IWR.IO.INIWrite(sCfg, "export_db", "storedprocedure", .dbStoredProc)
                IWR.IO.INIWrite(sCfg, "export_db", "catalog", .dbCatalog)

                IWR.IO.INIWrite(sCfg, "lookup", "enabled", .lkEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "lookup", "type", .lkType)
                IWR.IO.INIWrite(sCfg, "lookup", "server", .lkServer)
                IWR.IO.INIWrite(sCfg, "lookup", "port", .lkPort)
                IWR.IO.INIWrite(sCfg, "lookup", "servermode", .lkServerMode.ToString)
                IWR.IO.INIWrite(sCfg, "lookup", "file", .lkFile)
                IWR.IO.INIWrite(sCfg, "lookup", "dbname", .lkName)
                IWR.IO.INIWrite(sCfg, "lookup", "user", .lkUser)
                IWR.IO.INIWrite(sCfg, "lookup", "password", .lkPassword)
                IWR.IO.INIWrite(sCfg, "lookup", "authentification", .lkAuth)
                IWR.IO.INIWrite(sCfg, "lookup", "catalog", .lkCatalog)
                IWR.IO.INIWrite(sCfg, "lookup", "key", .lkKey)
                IWR.IO.INIWrite(sCfg, "lookup", "value", .lkValue)
                IWR.IO.INIWrite(sCfg, "lookup", "viewfields", .lkViewFields)

                IWR.IO.INIWrite(sCfg, "app_var", "var1_desc", .appVar1_Desc)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_desc", .appVar2_Desc)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_desc", .appVar3_Desc)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_desc", .appVar4_Desc)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_desc", .appVar5_Desc)
                IWR.IO.INIWrite(sCfg, "app_var", "var1_value", .appVar1_Value)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_value", .appVar2_Value)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_value", .appVar3_Value)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_value", .appVar4_Value)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_value", .appVar5_Value)
                IWR.IO.INIWrite(sCfg, "app_var", "var1_visible", .appVisible1.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_visible", .appVisible2.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_visible", .appVisible3.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_visible", .appVisible4.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_visible", .appVisible5.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var1_update", .appUpdate1.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_update", .appUpdate2.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_update", .appUpdate3.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_update", .appUpdate4.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_update", .appUpdate5.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var1_must", .appMust1.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_must", .appMust2.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_must", .appMust3.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_must", .appMust4.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_must", .appMust5.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var1_save", .appSave1.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var2_save", .appSave2.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var3_save", .appSave3.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var4_save", .appSave4.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "var5_save", .appSave5.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "hid", .appHID.ToString)
                IWR.IO.INIWrite(sCfg, "app_var", "windowactiv", .appWindowsActive.ToString)

                IWR.IO.INIWrite(sCfg, "sync", "auto", .syncAuto.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "toce1", .syncToCe1)
                IWR.IO.INIWrite(sCfg, "sync", "toce2", .syncToCe2)
                IWR.IO.INIWrite(sCfg, "sync", "toce3", .syncToCe3)

                IWR.IO.INIWrite(sCfg, "sync", "toce1_path", .syncToCePath1)
                IWR.IO.INIWrite(sCfg, "sync", "toce2_path", .syncToCePath2)
                IWR.IO.INIWrite(sCfg, "sync", "toce3_path", .syncToCePath3)

                IWR.IO.INIWrite(sCfg, "sync", "topc1", .syncToPC1)
                IWR.IO.INIWrite(sCfg, "sync", "topc2", .syncToPC2)
                IWR.IO.INIWrite(sCfg, "sync", "topc3", .syncToPC3)

                IWR.IO.INIWrite(sCfg, "sync", "topc1_path", .syncToPcPath1)
                IWR.IO.INIWrite(sCfg, "sync", "topc2_path", .syncToPcPath2)
                IWR.IO.INIWrite(sCfg, "sync", "topc3_path", .syncToPcPath3)

                IWR.IO.INIWrite(sCfg, "sync", "cedel1", .syncCeDel1.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "cedel2", .syncCeDel2.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "cedel3", .syncCeDel3.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "pcdel1", .syncPcDel1.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "pcdel2", .syncPcDel2.ToString)
                IWR.IO.INIWrite(sCfg, "sync", "pcdel3", .syncPcDel3.ToString)

                IWR.IO.INIWrite(sCfg, "misc", "skin", .viewSkin)
                IWR.IO.INIWrite(sCfg, "misc", "delview", .soDelView.ToString)
                IWR.IO.INIWrite(sCfg, "misc", "delscans", .soDelScans.ToString)
                IWR.IO.INIWrite(sCfg, "misc", "setclock", .soSetClock.ToString)
                IWR.IO.INIWrite(sCfg, "misc", "scanlog", .soScanLog.ToString)


                IWR.IO.INIWrite(sCfg, "import_file", "path", .ImportPath)
                IWR.IO.INIWrite(sCfg, "import_file", "file", .ImportFile)
                IWR.IO.INIWrite(sCfg, "import_file", "fields", .ImportFields)
                IWR.IO.INIWrite(sCfg, "import_file", "separator", .ImportTrenner)

                IWR.IO.INIWrite(sCfg, "view", "goread", .viewGoRead.ToString)
                IWR.IO.INIWrite(sCfg, "view", "gosave", .viewGoSave.ToString)
                IWR.IO.INIWrite(sCfg, "view", "godel", .viewGoDel.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction", .viewExAction.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction1", .viewExAction1.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction2", .viewExAction2.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction3", .viewExAction3.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction4", .viewExAction4.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction5", .viewExAction5.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction6", .viewExAction6.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction7", .viewExAction7.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exaction_showAllDest", .viewExActionShowAllDestinations.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exdevice", .viewExDevice.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exprofil", .viewExProfil.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exprofil1", .viewExProfil1.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exprofil2", .viewExProfil2.ToString)
                IWR.IO.INIWrite(sCfg, "view", "exprofil3", .viewExProfil3.ToString)

                IWR.IO.INIWrite(sCfg, "view", "exactiontext", .viewExActionText)
                IWR.IO.INIWrite(sCfg, "view", "exaction1text", .viewExAction1Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction2text", .viewExAction2Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction3text", .viewExAction3Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction4text", .viewExAction4Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction5text", .viewExAction5Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction6text", .viewExAction6Text)
                IWR.IO.INIWrite(sCfg, "view", "exaction7text", .viewExAction7Text)
                IWR.IO.INIWrite(sCfg, "view", "exdevicetext", .viewExDeviceText)
                IWR.IO.INIWrite(sCfg, "view", "exprofiltext", .viewExProfilText)
                IWR.IO.INIWrite(sCfg, "view", "exprofil1text", .viewExProfil1Text)
                IWR.IO.INIWrite(sCfg, "view", "exprofil2text", .viewExProfil2Text)
                IWR.IO.INIWrite(sCfg, "view", "exprofil3text", .viewExProfil3Text)

                IWR.IO.INIWrite(sCfg, "view", "exprofil1file", .viewExProfil1File)
                IWR.IO.INIWrite(sCfg, "view", "exprofil2file", .viewExProfil2File)
                IWR.IO.INIWrite(sCfg, "view", "exprofil3file", .viewExProfil3File)

                IWR.IO.INIWrite(sCfg, "nb_action", "enabled", .nbActionEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "nb_action", "ok_msg_enabled", .nbActionOkMsgEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "nb_action", "ok_app_enabled", .nbActionOkAppEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "nb_action", "ok_msg", .nbActionOkMsg)
                IWR.IO.INIWrite(sCfg, "nb_action", "ok_app", .nbActionOkExProg)
                IWR.IO.INIWrite(sCfg, "nb_action", "ok_app_param", .nbActionOkExProgParam)
                IWR.IO.INIWrite(sCfg, "nb_action", "nok_msg_enabled", .nbActionNOkMsgEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "nb_action", "nok_app_enabled", .nbActionNOkAppEnabled.ToString)
                IWR.IO.INIWrite(sCfg, "nb_action", "nok_msg", .nbActionNOkMsg)
                IWR.IO.INIWrite(sCfg, "nb_action", "nok_app", .nbActionNOkExProg)
                IWR.IO.INIWrite(sCfg, "nb_action", "nok_app_param", .nbActionNOkExProgParam)


                ' Only menu items that are not checked are written, because read_ConfigProfile
                ' treats a missing key as checked. The admin login and user entries are skipped
                ' since loading forces them on. The empty Then and ElseIf branches are the two
                ' skip cases.
                IWR.IO.INIWrite(sCfg, "menu")
                For Each menu_item As menu_structure In dicActMenu.Values
                    If (menu_item.control_Name = "mnUAdminLogin" Or menu_item.control_Name = "tsUser") Then
                    ElseIf menu_item.checkboxState = CheckBoxState.CHECKED Then
                    Else
                        IWR.IO.INIWrite(sCfg, "menu", menu_item.control_Name, menu_item.checkboxState.ToString)
                    End If
                Next
            End With

            If bln = False Then
                IWR.Allg.show_ErrorMessage(sErr, MsgBoxStyle.Critical, sProfile)
            End If

            ' Same snapshot as read_ConfigProfile takes after loading the active profile.
            profile_last = profile.Clone

            Return bln

        End If

    End Function

    ''' <summary>
    ''' Writes the scanner port settings from scDevice and the polling settings from ralmetec into
    ''' &lt;sPathMyDoc&gt;\tmp\&lt;model&gt;.ini, named after the shared profile's model. The tmp
    ''' folder is created first. read_ConfigProfile reads the same keys back; booleans are written
    ''' with CStr as "True"/"False", which the reader compares uppercased with "TRUE".
    ''' </summary>
    Public Shared Sub write_ConfigScanner()

        If System.IO.Directory.Exists(ralmetec.sPathMyDoc & "\tmp") = False Then
            System.IO.Directory.CreateDirectory(ralmetec.sPathMyDoc & "\tmp")
        End If

        Dim sIni As String

        With profile
            sIni = ralmetec.sPathMyDoc & "\tmp\" & .sScanner & ".ini"

            IWR.IO.INIWrite(sIni, "SCANNER", "PORT", scDevice.sPort)
            IWR.IO.INIWrite(sIni, "SCANNER", "PORTPARAMETER", scDevice.sPortParameter)
            IWR.IO.INIWrite(sIni, "SCANNER", "PORTBAUD", scDevice.sPortBaud)
            IWR.IO.INIWrite(sIni, "SCANNER", "PORTSUFFIX", scDevice.sPortSuffix)

            IWR.IO.INIWrite(sIni, "POLLING", "PORTS", ralmetec.sPollPorts)
            ' CStr on the numeric interval and wait values gives plain digits, which the reader
            ' converts back on assignment.
            IWR.IO.INIWrite(sIni, "POLLING", "INTERVALL", CStr(ralmetec.lPollIntervall))
            IWR.IO.INIWrite(sIni, "POLLING", "USEINTERVALL", CStr(ralmetec.bPollUseIntervall))
            IWR.IO.INIWrite(sIni, "POLLING", "TIME1", ralmetec.sPollTime1)
            IWR.IO.INIWrite(sIni, "POLLING", "TIME2", ralmetec.sPollTime2)
            IWR.IO.INIWrite(sIni, "POLLING", "TIME3", ralmetec.sPollTime3)
            IWR.IO.INIWrite(sIni, "POLLING", "TIME4", ralmetec.sPollTime4)
            IWR.IO.INIWrite(sIni, "POLLING", "TIME5", ralmetec.sPollTime5)
            IWR.IO.INIWrite(sIni, "POLLING", "STARTED", CStr(ralmetec.bPollMorePortsStarted))
            IWR.IO.INIWrite(sIni, "POLLING", "MODE", CStr(ralmetec.bPollingBetrieb))
            IWR.IO.INIWrite(sIni, "POLLING", "FILESTARTED", CStr(ralmetec.bPollFileStarted))

            IWR.IO.INIWrite(sIni, "POLLING", "PATH", CStr(ralmetec.sPollPath))
            IWR.IO.INIWrite(sIni, "POLLING", "FILE", CStr(ralmetec.sPollFile))
            IWR.IO.INIWrite(sIni, "POLLING", "PORTTOPORT_WAIT", CStr(ralmetec.lPollPortToPortTime))


        End With

    End Sub

    ''' <summary>
    ''' Lists the scanner serial numbers and their licence values from the scanner section of
    ''' lic.ini in sPathApp. INIRead supplies the key names NUL-separated, the trailing empty entry
    ''' is skipped, and each key's value is read separately. The result is not Nothing, because the
    ''' collection is created at the start; a missing file or section gives an empty list.
    ''' </summary>
    Public Shared Function getScannerLicences() As List(Of scannerSNOs)
        scannerLicences = New Collections.Specialized.NameValueCollection

        Dim sectionArr As String() = IWR.IO.INIRead(ralmetec.sPathApp & "\lic.ini", "scanner").Split(New Char)
        Dim i As Integer
        Dim sSno As String

        For i = 0 To sectionArr.Length - 1
            sSno = sectionArr(i)
            If (sSno = "") Then Continue For
            ' NameValueCollection.Add with an existing key appends the new value after a comma
            ' instead of replacing it. INIRead returns the first value of a duplicate key, so a
            ' key listed twice ends up as "v,v".
            scannerLicences.Add(sSno, IWR.IO.INIRead(ralmetec.sPathApp & "\lic.ini", "scanner", sSno, ""))
        Next
        Dim listOfSNOs As List(Of scannerSNOs)
        listOfSNOs = Nothing
        If (scannerLicences IsNot Nothing) Then
            listOfSNOs = New List(Of scannerSNOs)(scannerLicences.Count)
            ' Each serial number becomes one scannerSNOs entry, in the order the collection holds
            ' its keys.
            For Each snoKey As String In scannerLicences.Keys
                listOfSNOs.Add(New scannerSNOs(snoKey, scannerLicences.Item(snoKey)))
            Next
        End If
        Return listOfSNOs
    End Function

    ''' <summary>
    ''' Asks for a new profile name and returns it as typed, or "" after a message when
    ''' &lt;sPathProfile&gt;&lt;name&gt;.ini already exists. The extension is stripped only for the
    ''' existence test, so "Lager.ini" is checked as Lager.ini but returned with its extension.
    ''' </summary>
    Public Shared Function check_NewProfileName() As String
        Dim sProfileName As String

        sProfileName = IWR.Allg.show_InputBox(translate.GetString("RALMETECFunctions3"), ralmetec.sAppName, "")
        If File.Exists(ralmetec.sPathProfile & Path.GetFileNameWithoutExtension(sProfileName) & ".ini") Then
            IWR.Allg.show_Message(translate.GetString("Err_FileExist2"), MsgBoxStyle.Critical)
            Return ""
        Else
            Return sProfileName
        End If
    End Function

    ''' <summary>
    ''' Loads a condition profile named in a field's condition slot. The slot is split at "=", and
    ''' the part after the first "=" names the profile; "x=Lager" loads Lager.ini into
    ''' profilCondition. "=" alone or an empty name loads nothing. The nested read_ConfigProfile
    ''' call passes False, so it fills only this container and does not follow the loaded profile's
    ''' own conditions; the recursion stays one level deep.
    ''' </summary>
    Private Shared Function load_ProfileCondition(ByVal sCondition As String, ByRef profilCondition As profile_structure) As Boolean
        If sCondition <> "=" Then
            Dim arr As String() = sCondition.Split(New Char() {CChar("=")})
            If arr.Length > 1 AndAlso arr(1) <> "" Then
                If read_ConfigProfile(arr(1), False, profilCondition) = True Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Fills the form of the scanner configuration page shown in wb from the SCANNER_CFG section of
    ''' the profile INI. Text inputs, selects and text areas get their stored value. Checkboxes get
    ''' a CHECKED attribute set to the stored text when it is "true" in any casing, or empty
    ''' otherwise. Elements whose name starts with "_" are left alone, and an error on one element
    ''' is reported before the loop moves on.
    ''' </summary>
    Public Shared Sub read_ConfigProfile_Scannerparameter_in_Browser(ByVal sIni As String, ByVal wb As WebBrowser)


        ' Without a loaded document that contains a form there is nothing to fill. The user gets
        ' the configuration error message, and the method returns before the wait cursor appears.
        If wb.Document Is Nothing OrElse wb.Document.GetElementsByTagName("form").Count = 0 Then
            Dim sStr As String = translate.GetString("Err_ScannerCfg1")
            show_HandledError(sStr, String.Format(translate.GetString("Err_ScannerCfg2"), vbNewLine))
            Return
        End If

        ' HourGlass shows the wait cursor while Enabled is True; it is switched off again at the
        ' end and in each error path.
        Dim wc As New IWR.Allg.HourGlass
        wc.Enabled = True

        Try

            If Path.GetFileName(sIni) = sIni Then
                sIni = ralmetec.sPathProfile & sIni & ".ini"
            End If

            ' Only the first form is located, but the loops below collect elements from that
            ' form's whole document.
            Dim fform As HtmlElement = wb.Document.GetElementsByTagName("form")(0)

            For Each hm As HtmlElement In fform.Document.GetElementsByTagName("input")

                ' The cursor is switched back on for each element because the error handling below
                ' switches it off.
                wc.Enabled = True

                Dim sName As String = hm.GetAttribute("name")

                If sName.StartsWith("_") Then
                    Continue For
                End If

                Try

                    Select Case hm.GetAttribute("type")
                        Case "checkbox"
                            Dim sChecked As String = IWR.IO.INIRead(sIni, "SCANNER_CFG", sName)
                            ' Only "true" in any casing counts as checked; empty or other text
                            ' sets an empty CHECKED attribute.
                            If sChecked.ToLower = "true" Then

                            Else
                                sChecked = ""
                            End If
                            hm.SetAttribute("CHECKED", sChecked)

                        Case "text"
                            Dim sValue As String = IWR.IO.INIRead(sIni, "SCANNER_CFG", sName)
                            hm.SetAttribute("value", sValue)

                    End Select

                Catch ex As Exception
                    wc.Enabled = False
                    errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
                    exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
                End Try
            Next


            'Selectbox
            For Each hm As HtmlElement In fform.Document.GetElementsByTagName("select")

                wc.Enabled = True

                Dim sName As String = hm.GetAttribute("name")

                If sName.StartsWith("_") Then
                    Continue For
                End If

                Try

                    Dim sValue As String = IWR.IO.INIRead(sIni, "SCANNER_CFG", sName)
                    ' A select gets its stored value through the value attribute, which selects
                    ' the matching option.
                    hm.SetAttribute("value", sValue)

                Catch ex As Exception
                    wc.Enabled = False
                    errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
                    exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
                End Try
            Next

            'Textarea
            For Each hm As HtmlElement In fform.Document.GetElementsByTagName("textarea")

                wc.Enabled = True

                Dim sName As String = hm.GetAttribute("name")

                If sName.StartsWith("_") Then
                    Continue For
                End If

                Try

                    Dim sValue As String = IWR.IO.INIRead(sIni, "SCANNER_CFG", sName)
                    hm.SetAttribute("value", sValue)

                Catch ex As Exception
                    wc.Enabled = False
                    errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
                    exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
                End Try
            Next

        Catch ex As Exception
            wc.Enabled = False
            errorLogger.Error(String.Format(translate.GetString("Err_Param1"), ""), ex)
            exManager.handleException(String.Format(translate.GetString("Err_Param1"), ""), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
        End Try
        wc.Enabled = False

    End Sub

    ''' <summary>
    ''' Counterpart of the reader above: copies the form's current values into the SCANNER_CFG
    ''' section of the profile INI, one key per element name. Names starting with "X" or "_" are
    ''' skipped here, while the reader skips only "_". X-named fields are therefore shown from the
    ''' file but not written back.
    ''' </summary>
    Public Shared Sub write_ConfigProfile_Scannerparameter_From_Browser(ByVal sIni As String, ByVal wb As WebBrowser)
        Dim wc As New IWR.Allg.HourGlass
        wc.Enabled = True


        If Path.GetFileName(sIni) = sIni Then
            sIni = ralmetec.sPathProfile & sIni & ".ini"
        End If

        ' Takes the first form of the loaded page, as the reader does.
        Dim fform As HtmlElement = wb.Document.GetElementsByTagName("form")(0)


        'Input
        For Each hm As HtmlElement In fform.Document.GetElementsByTagName("input")

            wc.Enabled = True

            Dim sName As String = hm.GetAttribute("name")
            Dim sType As String = hm.GetAttribute("type")

            If sName.StartsWith("X") Or sName.StartsWith("_") Then
                Continue For
            End If

            Select Case sType
                Case "checkbox"
                    Dim sChecked As String = hm.GetAttribute("CHECKED")
                    ' A checkbox is stored as the text its CHECKED attribute reports. The reader
                    ' compares that text case-insensitively with "true".
                    IWR.IO.INIWrite(sIni, "SCANNER_CFG", sName, sChecked)

                Case "text"
                    Dim sText As String = hm.GetAttribute("value")
                    IWR.IO.INIWrite(sIni, "SCANNER_CFG", sName, sText)

                Case Else

            End Select
        Next


        'Selectbox
        For Each hm As HtmlElement In fform.Document.GetElementsByTagName("select")

            wc.Enabled = True

            Dim sName As String = hm.GetAttribute("name")
            Dim sValue As String = hm.GetAttribute("value")

            If sName.StartsWith("X") Or sName.StartsWith("_") Then
                Continue For
            End If

            ' Each select is stored under its name with the value of its current choice.
            IWR.IO.INIWrite(sIni, "SCANNER_CFG", sName, sValue)
        Next

        'Textarea
        For Each hm As HtmlElement In fform.Document.GetElementsByTagName("textarea")

            wc.Enabled = True

            Dim sName As String = hm.GetAttribute("name")

            If sName.StartsWith("X") Or sName.StartsWith("_") Then
                Continue For
            End If

            Dim sValue As String = hm.GetAttribute("value")
            IWR.IO.INIWrite(sIni, "SCANNER_CFG", sName, sValue)
        Next

        wc.Enabled = False

    End Sub

    ''' <summary>
    ''' Appends the scans in sArr to
    ''' &lt;sPathMyDoc&gt;\scans\&lt;profile&gt;_scans_&lt;yyyyMMdd&gt;.log, one file per profile
    ''' and day. The first index of sArr is the column and the second the row. Each row becomes one
    ''' line with its columns joined by "|", so a row of three values gives "a|b|c". With Nothing or
    ''' no rows the file is still opened and closed, but nothing is written.
    ''' </summary>
    Public Shared Sub write_ScanLog(ByVal sArr(,) As String)
        Dim oStream As StreamWriter
        Dim sPath As String = ralmetec.sPathMyDoc & "\scans\"
        Dim sFile As String = ralmetec.sProfile & "_scans_" & Format(Now, "yyyyMMdd") & ".log"

        If Directory.Exists(sPath) = False Then Directory.CreateDirectory(sPath)

        ' StreamWriter with True appends, creating the file when it does not exist yet.
        oStream = New StreamWriter(sPath & sFile, True)

        If Not sArr Is Nothing Then
            If sArr.GetUpperBound(1) >= 0 Then
                For i = 0 To sArr.GetUpperBound(1)
                    For z = 0 To sArr.GetUpperBound(0)
                        oStream.Write(sArr(z, i))
                        If z < sArr.GetUpperBound(0) Then
                            oStream.Write("|")
                        End If
                    Next z
                    oStream.WriteLine()
                Next i
            End If
        End If
        oStream.Close()

    End Sub

    ''' <summary>
    ''' Reads a delimited text file into a String(,) indexed (column, row), or returns Nothing. The
    ''' first line fixes the column count, which must equal profile.FieldCount; otherwise a message
    ''' is shown and nothing is read. Every line, including the first, then becomes a row, and
    ''' columns beyond the count are ignored. An empty file returns Nothing without a message.
    ''' </summary>
    Public Shared Function get_2DArrayFromFile(ByVal sFile As String, ByVal cSpaltentrenner As Char) As String(,)
        Dim arrReturn(,) As String = Nothing

        Dim arr() As String
        Dim iAnzSpalte As Integer = -1
        Dim iAnzZeile As Integer = -1
        Dim sr As StreamReader = Nothing

        Try
            sr = New StreamReader(sFile, System.Text.Encoding.Default)
            Dim sZeile As String

            sZeile = sr.ReadLine
            ' The first reader is closed after the header line, and the file is reopened below to
            ' read every line from the start.
            sr.Close()

            If Not sZeile Is Nothing Then
                arr = sZeile.Split(New Char() {CChar(cSpaltentrenner)})
                iAnzSpalte = arr.Length

                ' The column count must match the active profile's fields exactly; a file with one
                ' column more or less is rejected as a whole.
                If iAnzSpalte <> profile.FieldCount Then
                    IWR.Allg.show_Message(translate.GetString("RALMETECFunctions7"), MsgBoxStyle.Critical)
                Else

                    ' ReDim Preserve can only resize the last dimension, so rows are the second
                    ' index. An upper bound of -1 gives zero rows until the first line is added.
                    ReDim Preserve arrReturn(iAnzSpalte - 1, iAnzZeile)

                    sr = New StreamReader(sFile, System.Text.Encoding.Default)

                    Do
                        sZeile = sr.ReadLine

                        If Not sZeile Is Nothing Then
                            iAnzZeile = iAnzZeile + 1
                            arr = sZeile.Split(New Char() {CChar(cSpaltentrenner)})
                            ReDim Preserve arrReturn(iAnzSpalte - 1, iAnzZeile)
                            For iIndex As Integer = 0 To iAnzSpalte - 1
                                ' A line with fewer columns than the first makes arr(iIndex)
                                ' throw. The catch then shows the same message, and the array as
                                ' built up to that line is returned.
                                arrReturn(iIndex, iAnzZeile) = arr(iIndex)
                            Next
                        End If
                    Loop Until sZeile Is Nothing

                    sr.Close()
                End If
            End If
        Catch ex As Exception
            IWR.Allg.show_Message(translate.GetString("RALMETECFunctions7"), MsgBoxStyle.Critical)
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        Return arrReturn

    End Function

    ''' <summary>
    ''' Registers a control for open_Child under its name with a "_" prefix. Hashtable.Add throws on
    ''' a duplicate key; that case is logged and reported, and the first registration stays.
    ''' </summary>
    Public Shared Sub add_ToHashtable(ByVal strName As String, ByVal cn As Object)
        Try
            If hshControls Is Nothing Then hshControls = New Hashtable
            ' The "_" prefix is added here and again in open_Child, so callers pass the plain name
            ' to both.
            hshControls.Add("_" & strName, cn)
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_Hash1"), ex)
            exManager.handleException(translate.GetString("Err_Hash1"), translate.GetString("Err_Hash2"), translate.GetString("Err_Hash3"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the child currently shown, then looks up the named one registered by add_ToHashtable,
    ''' shows it and lets it initialise its controls.
    ''' </summary>
    Public Shared Sub open_Child(ByVal strName As String)
        If Not fChildConfig Is Nothing Then fChildConfig.pView = False
        fChildConfig = hshControls.Item("_" & strName)
        fChildConfig.pView = True
        fChildConfig.Init_Controls()
    End Sub

    Public Shared Sub show_HandledError(ByVal sHead As String, ByVal sBody As String)
        Dim dlg As New frmHandledErrorMessage
        dlg.pMsgHead = sHead
        dlg.pMsgBody = sBody
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Flattens a table to text. Each cell is followed by ";", including the last one in a row, and
    ''' each row by a line break; two columns a and b give "a;b;" plus a newline. Nothing gives "".
    ''' </summary>
    Public Shared Function set_DataTableToString(ByVal sDatensatz As DataTable) As String
        Dim rStr As String = ""
        If Not sDatensatz Is Nothing Then
            For z As Integer = 0 To sDatensatz.Rows.Count - 1
                For o As Integer = 0 To sDatensatz.Columns.Count - 1
                    ' Repeated string concatenation copies the whole text on every cell, so the
                    ' cost grows with the square of the table size.
                    rStr = rStr & sDatensatz.Rows(z).Item(o).ToString & ";"
                Next
                rStr = rStr & Environment.NewLine
            Next
        End If
        Return rStr
    End Function

    ''' <summary>
    ''' Sorts by the column at index iSpalte through the table's DefaultView and returns a new table
    ''' in that order. The sort stays set on dt.DefaultView afterwards, because the default view
    ''' belongs to the input table.
    ''' </summary>
    Public Shared Function sort_DataTable(ByVal dt As DataTable, ByVal iSpalte As Integer) As DataTable
        Dim dv As DataView = dt.DefaultView()
        dv.Sort = dt.Columns.Item(iSpalte).ColumnName

        Return dv.ToTable()
    End Function


    ''' <summary>
    ''' Checks that the active profile's scanner model is licensed on this PC. Developer mode, an
    ''' empty model, the model "NULL" and a licence of type "scanner" pass without a key check.
    ''' Otherwise the model's key from the LIC section of global.ini is validated, and a key of
    ''' "DEMO" passes with demo mode on and a notice. A failing key opens the registration dialog.
    ''' </summary>
    Public Shared Function check_LicencePC(ByVal myScanner As Scanner) As Boolean
        Dim myCReg As cReg = New cReg
        Dim sKey As String = ""
        Dim bProblem As Boolean
        Dim bReturn As Boolean = True
        Dim sGlobalFile As String = ralmetec.sPathApp & "\global.ini"

        ' Demo mode is reset first, so it stays on only when this call accepts the DEMO key.
        ralmetec.bDemoMode = False

        If ralmetec.bDeveloperMode Then
            Return True
        End If

        If Not profile.sScanner = "" Then
            ' Repeats while the licensing page was opened, so a key entered there is read and
            ' validated in the next round.
            Do
                bProblem = False
                If Not licence.sLicenceType = "scanner" Then
                    ' Each model reads its own key; SMARTSCANNDY reads the SCANNDY key. A model
                    ' not listed here keeps the key from the previous round, or "" in the first
                    ' round.
                    Select Case profile.sScanner
                        Case "OPN"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "OPN", "")
                        Case "CS1504"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "CS1504", "")
                        Case "CS3000"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "CS3000", "")
                        Case "COMDEVICE"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "COMDEVICE", "")
                        Case "CLAB"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "CLAB", "")
                        Case "SMARTSCANNDY"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "SCANNDY", "")
                        Case "PELNERO"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "PELNERO", "")
                        Case "CE"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "CE", "")
                        Case "OPN2002"
                            sKey = IWR.IO.INIRead(sGlobalFile, "LIC", "OPN2002", "")
                        Case "NULL"
                            Return True
                    End Select

                    Dim fingerprint As String = Nothing

                    ' A company licence is checked without the PC fingerprint, so its key fits any
                    ' PC. Other licence types tie the key to this PC's fingerprint.
                    If licence.sLicenceType = "company" Then
                        fingerprint = ""
                    Else
                        fingerprint = ralmetec.sFingerprint
                    End If

                    ' The key is checked against company, city, a fixed product text, app type,
                    ' fingerprint and model joined without separators. Changing any one of them
                    ' makes a stored key fail.
                    Dim bKeyOK As Boolean = myCReg.IsKeyOK(sKey, licence.sCompany & licence.sCity & "081507264959104711RALMETEC" & licence.sAppType & fingerprint & profile.sScanner)
                    ' A second try uses the older fingerprint, so keys checked against
                    ' ralmetec.sFingerprint_old still pass.
                    If Not bKeyOK Then
                        bKeyOK = myCReg.IsKeyOK(sKey, licence.sCompany & licence.sCity & "081507264959104711RALMETEC" & licence.sAppType & ralmetec.sFingerprint_old & profile.sScanner)
                    End If


                    ' The literal key text DEMO passes only after a real key has failed, and it
                    ' switches demo mode on for this session.
                    If Not bKeyOK AndAlso sKey = "DEMO" Then
                        bKeyOK = True
                        ralmetec.bDemoMode = True
                        MsgBox("The Scanner " & profile.sScanner & " is in Demo-Mode!" & vbNewLine & vbNewLine & _
                               "Activate the scanner in Help/Licensing.", MsgBoxStyle.Exclamation, Application.ProductName)
                    End If

                    ' bReturn turns False only on cancel. Closing the dialog in any other way
                    ' without the licence button ends the loop with True.
                    If Not bKeyOK Then
                        ' The registration dialog is told the model, so it can show which scanner
                        ' needs a key.
                        Dim dlg As New frmRegPC
                        dlg.Icon = ralmetec.Icon
                        dlg.iStrScanner = profile.sScanner
                        dlg.frmInit()

                        dlg.ShowDialog()
                        If dlg.iCancelPressed Then
                            bReturn = False
                        End If
                        If dlg.iLizPressed Then
                            Dim frmCont As New frmContainer
                            Dim ucRegScanner As New uc_Set_License(myScanner)

                            frmCont.pSubForm = ucRegScanner
                            frmCont.ShowDialog()
                            ' Loops back to read the key again from global.ini, because the
                            ' licensing page may have stored a new one.
                            bProblem = True
                        End If
                    End If
                End If
            Loop Until bProblem = False
        End If

        Return bReturn

    End Function

    ''' <summary>
    ''' Returns whether the current user may write sPath: UserAccessRights.CanWrite first, then a
    ''' read-only attribute turns the result False. An exception keeps the value reached so far,
    ''' which is True if it happens before CanWrite returns.
    ''' </summary>
    Public Shared Function check_Rights(ByVal sPath As String) As Boolean
        Dim bl As Boolean = True

        Try
            ' The rights object is created per call and only its CanWrite result is kept.
            bl = (New IWR.Allg.UserAccessRights(sPath)).CanWrite

            If bl AndAlso (New FileInfo(sPath)).Attributes And FileAttributes.ReadOnly Then
                'Datei ist schreibgeschützt
                bl = False
            End If
        Catch ex As Exception

        End Try

        Return bl
    End Function

    ''' <summary>
    ''' False only when the current Windows identity is in the built-in Guest role. True otherwise,
    ''' including when the check throws.
    ''' </summary>
    Public Shared Function check_Guest() As Boolean
        Dim bl As Boolean = True
        Dim Wi As WindowsIdentity
        Dim Wp As WindowsPrincipal

        Try
            Wi = WindowsIdentity.GetCurrent()
            Wp = New WindowsPrincipal(Wi)

            If Wp.IsInRole(WindowsBuiltInRole.Guest) Then
                bl = False
            End If
        Catch ex As Exception

        End Try

        Return bl

    End Function

    ''' <summary>
    ''' Builds the placeholder table for a settings section: a placeholder column and a description
    ''' column, with column names in the UI language. SPALTEN, KEYBOARD and STANDARD add the
    ''' profile's columns; KEYBOARD adds key codes; FIELDS adds scanner, lookup and import fields;
    ''' FILE and HTML add their own entries; FORMAT adds format patterns. Every section except
    ''' FORMAT gets the SYSTEM and APPLIKATION blocks, and block headers are rows with an empty
    ''' description. Returns Nothing after logging if building fails.
    ''' </summary>
    Public Shared Function get_Variables(ByVal sSection As String) As DataTable
        Dim arrVariables(,) As String
        Dim iIndexArr As Integer = -1
        Dim iIndex As Integer
        Dim sCol As String
        Dim sDesc As String

        Dim BlSys As Boolean = True

        Try
            ' The column list starts with a header row, then one [col.<name>] row per defined
            ' field, then [col.row].
            If sSection = "SPALTEN" Or sSection = "KEYBOARD" Or sSection = "STANDARD" Then
                ' Rows are added by growing the last dimension with ReDim Preserve. iIndexArr is
                ' the upper bound and iIndex the first new row. A block of n rows grows by n at
                ' once and fills iIndex to iIndex+n-1; the FILE block grows by 3 and fills its
                ' header and two entries.
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions9") & ":"
                arrVariables(1, iIndex) = ""

                For iIndex = 0 To profile.FieldCount - 1
                    ' Column placeholders use each field's trimmed Name property, so a field named
                    ' Menge gives [col.Menge]. replace_Variable replaces them by table column
                    ' name.
                    If profile.FieldPropertyString(iIndex) = "" Then Continue For
                    Dim arrSplitted As String() = profile.FieldPropertyString(iIndex).Split(New Char() {CChar("|")})

                    iIndexArr = iIndexArr + 1
                    ReDim Preserve arrVariables(1, iIndexArr)
                    arrVariables(0, iIndexArr) = "[col." & arrSplitted(field_settings.Name).Trim & "]"
                    arrVariables(1, iIndexArr) = translate.GetString("RALMETECFunctions10")

                Next iIndex

                ' [col.row] stands for the 1-based row number that replace_Variable puts in.
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "[col.row]"
                arrVariables(1, iIndex) = translate.GetString("RALMETECFunctions11")

            End If

            ' Every section except FORMAT gets this entry, so the array is not Nothing when the
            ' table is built; FORMAT fills its own block instead.
            If sSection <> "FORMAT" Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions55")
                arrVariables(1, iIndex) = translate.GetString("RALMETECFunctions8")
            End If


            If sSection = "KEYBOARD" Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions12") & ":"
                arrVariables(1, iIndex) = ""

                ' Choose is 1-based, so the loop runs from 1 to 7 and takes the matching key code
                ' and description from the two lists. The codes use SendKeys notation: + for
                ' Shift, ^ for Ctrl, % for Alt.
                For iIndex = 1 To 7
                    Dim str1 As String = Choose(iIndex, "{ENTER}", "{TAB}", "{ESC}", "{F1}", "+{F1}", "^{F1}", "%{F1}").ToString
                    Dim str2 As String = Choose(iIndex, translate.GetString("RALMETECFunctions13") & " ENTER", translate.GetString("RALMETECFunctions13") & " TAB", translate.GetString("RALMETECFunctions13") & " ESC", translate.GetString("RALMETECFunctions13") & " F1", translate.GetString("RALMETECFunctions14") & " Shift+F1", translate.GetString("RALMETECFunctions14") & " CTRL+F1", translate.GetString("RALMETECFunctions14") & "  ALT+F1").ToString

                    iIndexArr = iIndexArr + 1
                    ReDim Preserve arrVariables(1, iIndexArr)
                    arrVariables(0, iIndexArr) = str1
                    arrVariables(1, iIndexArr) = str2
                Next

            End If

            If sSection = "FIELDS" Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "SCANNER:"
                arrVariables(1, iIndex) = ""

                ' The scanner's fields come from the application configuration section
                ' "scanner/<model in lowercase>", the same section set_ScannerDevice reads.
                ' Appending "|" closes the last property so that the end marker is found. Only
                ' entries of type field are listed, as [scan.<name>] with their desc text.
                Dim nvc As System.Collections.Specialized.NameValueCollection = DirectCast(System.Configuration.ConfigurationManager.GetSection("scanner/" & profile.sScanner.ToLower), System.Collections.Specialized.NameValueCollection)
                If Not nvc Is Nothing Then
                    For i As Integer = 0 To nvc.Count - 1
                        Dim scannerString As String = nvc.Item(i) & "|"
                        If IWR.Allg.get_WertAusString(scannerString, "type=", "|") = "field" Then
                            sCol = IWR.Allg.get_WertAusString(scannerString, "name=", "|")
                            sDesc = IWR.Allg.get_WertAusString(scannerString, "desc=", "|")

                            iIndexArr = iIndexArr + 1
                            ReDim Preserve arrVariables(1, iIndexArr)
                            arrVariables(0, iIndexArr) = "[scan." & sCol & "]"
                            arrVariables(1, iIndexArr) = sDesc
                        End If
                    Next
                End If

                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "LOOKUP:"
                arrVariables(1, iIndex) = ""

                ' lkViewFields is a comma-separated list. An empty list still gives one empty
                ' entry, listed as [lookup.].
                Dim arr As String() = profile.lkViewFields.Split(New Char() {CChar(",")})

                For iIndex = 0 To arr.Length - 1

                    iIndexArr = iIndexArr + 1
                    ReDim Preserve arrVariables(1, iIndexArr)
                    arrVariables(0, iIndexArr) = "[lookup." & arr(iIndex).Trim & "]"
                    arrVariables(1, iIndexArr) = translate.GetString("RALMETECFunctions15")

                Next iIndex

                ' Import fields are listed only when the profile names some, each as
                ' [import.<name>] trimmed.
                If profile.ImportFields <> "" Then
                    iIndex = iIndexArr + 1
                    iIndexArr = iIndexArr + 1
                    ReDim Preserve arrVariables(1, iIndexArr)
                    arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions16") & ":"
                    arrVariables(1, iIndex) = ""

                    arr = profile.ImportFields.Split(New Char() {CChar(",")})
                    For iIndex = 0 To arr.Length - 1

                        iIndexArr = iIndexArr + 1
                        ReDim Preserve arrVariables(1, iIndexArr)
                        arrVariables(0, iIndexArr) = "[import." & arr(iIndex).Trim & "]"
                        arrVariables(1, iIndexArr) = translate.GetString("RALMETECFunctions17")

                    Next iIndex

                End If
            End If

            ' The FILE block offers the file's path and name, under a header row.
            If (sSection = "FILE") Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 3
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions18") & ":"
                arrVariables(1, iIndex) = ""

                arrVariables(0, iIndex + 1) = "[file.path]"
                arrVariables(1, iIndex + 1) = translate.GetString("RALMETECFunctions19")
                arrVariables(0, iIndex + 2) = "[file.name]"
                arrVariables(1, iIndex + 2) = translate.GetString("RALMETECFunctions20")

            End If

            ' The HTML block repeats [col.row] under its own header with a different description.
            If sSection = "HTML" Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 2
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = translate.GetString("RALMETECFunctions21")
                arrVariables(1, iIndex) = ""

                arrVariables(0, iIndex + 1) = "[col.row]"
                arrVariables(1, iIndex + 1) = translate.GetString("RALMETECFunctions22")

            End If

            ' The FORMAT block holds example patterns for get_ValueFormated. They cover numeric
            ' masks with #, the [.] mask for implied decimals, date patterns, and the three Dec
            ' conversions of a time to decimal hours. Clearing BlSys leaves out the SYSTEM and
            ' APPLIKATION blocks.
            If sSection = "FORMAT" Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 10
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "FORMAT"
                arrVariables(1, iIndex) = ""

                arrVariables(0, iIndex + 1) = "##,##0.00"
                arrVariables(1, iIndex + 1) = translate.GetString("RALMETECFunctions23")
                arrVariables(0, iIndex + 2) = "0000#.000"
                arrVariables(1, iIndex + 2) = translate.GetString("RALMETECFunctions52")
                arrVariables(0, iIndex + 3) = "00#[.]000"
                arrVariables(1, iIndex + 3) = translate.GetString("RALMETECFunctions53")
                arrVariables(0, iIndex + 4) = "D"
                arrVariables(1, iIndex + 4) = translate.GetString("RALMETECFunctions24")
                arrVariables(0, iIndex + 5) = "d"
                arrVariables(1, iIndex + 5) = translate.GetString("RALMETECFunctions25")
                arrVariables(0, iIndex + 6) = "yyyy.MM.dd HH:mm:ss"
                arrVariables(1, iIndex + 6) = translate.GetString("RALMETECFunctions26")
                arrVariables(0, iIndex + 7) = "Dec HH.mm"
                arrVariables(1, iIndex + 7) = translate.GetString("RALMETECFunctions49")
                arrVariables(0, iIndex + 8) = "Dec mm"
                arrVariables(1, iIndex + 8) = translate.GetString("RALMETECFunctions50")
                arrVariables(0, iIndex + 9) = "Dec ss"
                arrVariables(1, iIndex + 9) = translate.GetString("RALMETECFunctions51")

                BlSys = False
            End If

            ' The SYSTEM entries below match the fixed placeholders replace_Variable handles. The
            ' counter entries increment their counter each time a text containing them is filled
            ' in.
            If BlSys = True Then
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "SYSTEM:"
                arrVariables(1, iIndex) = ""

                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 17
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "[system.pathwindows]"
                arrVariables(1, iIndex) = translate.GetString("RALMETECFunctions27")
                arrVariables(0, iIndex + 1) = "[system.pathapplication_data]"
                arrVariables(1, iIndex + 1) = translate.GetString("RALMETECFunctions28")
                arrVariables(0, iIndex + 2) = "[system.pathapplication]"
                arrVariables(1, iIndex + 2) = translate.GetString("RALMETECFunctions29")
                arrVariables(0, iIndex + 3) = "[system.date_yyyymmdd]"
                arrVariables(1, iIndex + 3) = translate.GetString("RALMETECFunctions30")
                arrVariables(0, iIndex + 4) = "[system.date_yyyymmdd_hhmmss]"
                arrVariables(1, iIndex + 4) = translate.GetString("RALMETECFunctions31")
                arrVariables(0, iIndex + 5) = "[system.username]"
                arrVariables(1, iIndex + 5) = translate.GetString("RALMETECFunctions32")
                arrVariables(0, iIndex + 6) = "[system.machinename]"
                arrVariables(1, iIndex + 6) = translate.GetString("RALMETECFunctions33")
                arrVariables(0, iIndex + 7) = "[system.userdomainname]"
                arrVariables(1, iIndex + 7) = translate.GetString("RALMETECFunctions34")
                arrVariables(0, iIndex + 8) = "[system.date]"
                arrVariables(1, iIndex + 8) = translate.GetString("RALMETECFunctions35")
                arrVariables(0, iIndex + 9) = "[system.datetime]"
                arrVariables(1, iIndex + 9) = translate.GetString("RALMETECFunctions36")
                arrVariables(0, iIndex + 10) = "[system.time]"
                arrVariables(1, iIndex + 10) = translate.GetString("RALMETECFunctions37")
                arrVariables(0, iIndex + 11) = "[system.uploadstarttime]"
                arrVariables(1, iIndex + 11) = translate.GetString("RALMETECFunctions44")
                arrVariables(0, iIndex + 12) = "[system.usercounter_daily]"
                arrVariables(1, iIndex + 12) = translate.GetString("RALMETECFunctions45")
                arrVariables(0, iIndex + 13) = "[system.usercounter_eternally]"
                arrVariables(1, iIndex + 13) = translate.GetString("RALMETECFunctions46")
                arrVariables(0, iIndex + 14) = "[system.globalcounter_daily]"
                arrVariables(1, iIndex + 14) = translate.GetString("RALMETECFunctions47")
                arrVariables(0, iIndex + 15) = "[system.globalcounter_eternally]"
                arrVariables(1, iIndex + 15) = translate.GetString("RALMETECFunctions48")
                arrVariables(0, iIndex + 16) = "[system.character(0169)]"
                arrVariables(1, iIndex + 16) = translate.GetString("RALMETECFunctions54")

                ' [system.dropbox] is offered only when get_DropboxFolder found a Dropbox
                ' installation. replace_Variable replaces it in any case, with the fallback path
                ' when none was found.
                If ralmetec.bDropBoxExist Then
                    iIndex = iIndexArr + 1
                    iIndexArr = iIndexArr + 1
                    ReDim Preserve arrVariables(1, iIndexArr)
                    arrVariables(0, iIndex) = "[system.dropbox]"
                    arrVariables(1, iIndex) = "Dropbox"
                End If

                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 1
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "APPLIKATION:"
                arrVariables(1, iIndex) = ""

                ' The application block lists the five profile variables and the webshop login,
                ' which replace_Variable takes from ralmetec.
                iIndex = iIndexArr + 1
                iIndexArr = iIndexArr + 7
                ReDim Preserve arrVariables(1, iIndexArr)
                arrVariables(0, iIndex) = "[app.variable1]"
                arrVariables(1, iIndex) = translate.GetString("RALMETECFunctions38")
                arrVariables(0, iIndex + 1) = "[app.variable2]"
                arrVariables(1, iIndex + 1) = translate.GetString("RALMETECFunctions38")
                arrVariables(0, iIndex + 2) = "[app.variable3]"
                arrVariables(1, iIndex + 2) = translate.GetString("RALMETECFunctions38")
                arrVariables(0, iIndex + 3) = "[app.variable4]"
                arrVariables(1, iIndex + 3) = translate.GetString("RALMETECFunctions38")
                arrVariables(0, iIndex + 4) = "[app.variable5]"
                arrVariables(1, iIndex + 4) = translate.GetString("RALMETECFunctions38")
                arrVariables(0, iIndex + 5) = "[app.webshopuser]"
                arrVariables(1, iIndex + 5) = translate.GetString("RALMETECFunctions39")
                arrVariables(0, iIndex + 6) = "[app.webshoppassword]"
                arrVariables(1, iIndex + 6) = translate.GetString("RALMETECFunctions40")

            End If

            Dim dt As DataTable
            Dim dRow As DataRow

            dt = New DataTable
            dt.Columns.Add(translate.GetString("RALMETECFunctions41"), GetType(String))
            dt.Columns.Add(translate.GetString("RALMETECFunctions42"), GetType(String))

            ' Copies the array into rows: the first index selects the cell, the second the row.
            For i As Integer = 0 To arrVariables.GetUpperBound(1)
                dRow = dt.NewRow
                For z As Integer = 0 To arrVariables.GetUpperBound(0)
                    dRow(z) = arrVariables(z, i)
                Next z
                dt.Rows.Add(dRow)
            Next i

            Return dt

        Catch ex As Exception
            ralmetec.sLastError = translate.GetString("RALMETECFunctions43") & ex.Message
            errorLogger.Error(translate.GetString("RALMETECFunctions43"), ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Lets the user pick a placeholder and inserts it at the text box's cursor. The text is split
    ''' at SelectionStart and rebuilt as before + item + after. Only the start position is used, so
    ''' a selected range is kept, not replaced. The box's Tag names the section passed to the
    ''' picker, and the same box is returned.
    ''' </summary>
    Public Shared Function insert_Variable(ByVal cn As System.Windows.Forms.TextBox) As System.Windows.Forms.TextBox
        Dim Zwi As String
        Dim iCursorPos As Integer = 0
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim objStr As String = ""

        iCursorPos = cn.SelectionStart

        If iCursorPos > 0 Then str1 = cn.Text.Substring(0, iCursorPos)
        If iCursorPos < cn.Text.Length Then str2 = cn.Text.Substring(iCursorPos)

        Dim objFrmVar As New frmVariables
        ' The Tag is passed on as text and picks which placeholders the picker offers.
        If Not IsDBNull(cn.Tag) Then
            objFrmVar.iSection = cn.Tag.ToString
        Else
            objFrmVar.iSection = ""
        End If

        objFrmVar.ShowDialog()

        ' The text changes only when the picker was confirmed; on cancel the box is returned
        ' untouched.
        If objFrmVar.iOkPressed Then
            Zwi = objFrmVar.iItem

            objStr = str1 & Zwi & str2

            cn.Text = objStr

        End If

        Return cn

    End Function

    ''' <summary>
    ''' Replaces the placeholders in sInhalt. With a table and a row index, [col.&lt;column
    ''' name&gt;] takes that row's cell and [col.row] the 1-based row number. Then each
    ''' [system.datetime(&lt;format&gt;)] is formatted from the current time. The fixed system,
    ''' application, counter and [system.character(&lt;code&gt;)] placeholders follow. Unknown
    ''' placeholders stay as they are.
    ''' </summary>
    Public Shared Function replace_Variable(ByVal dt As DataTable, ByVal sInhalt As String, ByVal iRow As Integer) As String
        Dim myData As AppData = AppData.getInstance()

        Dim ziel As String
        Dim Inhalt As String

        ' And does not short-circuit, but both tests are safe with dt Nothing. [col.row] is
        ' replaced even when iRow is past the table's rows; the cells are filled only when the row
        ' exists. iRow 0 gives [col.row] = "1".
        If Not dt Is Nothing And iRow > -1 Then
            If dt.Rows.Count >= iRow + 1 Then
                For i As Integer = 0 To dt.Columns.Count - 1
                    sInhalt = sInhalt.Replace("[col." & dt.Columns.Item(i).ColumnName & "]", dt.Rows(iRow).Item(i).ToString)
                Next
            End If
            sInhalt = sInhalt.Replace("[col.row]", (iRow + 1).ToString)

        End If

        ' Each pass formats the first [system.datetime(...)] pattern with Now and replaces that
        ' exact placeholder text: [system.datetime(yyyyMMdd)] becomes today's yyyyMMdd. Identical
        ' placeholders are handled by one Replace. The loop ends when none is left or a format
        ' throws, and later placeholders then stay as they are.
        Do
            Inhalt = IWR.Allg.get_WertAusString(sInhalt, "[system.datetime(", ")]")
            If Inhalt <> String.Empty Then
                Try
                    ziel = Format(Now, Inhalt)
                    Inhalt = IWR.Allg.get_WertAusString(sInhalt, "[system.datetime(", ")]", True)
                    sInhalt = sInhalt.Replace(Inhalt, ziel)
                Catch ex As Exception
                    Exit Do
                End Try

            End If
        Loop Until Inhalt = String.Empty

        ' [system.date_yyyymmdd] and [system.date_yyyymmdd_hhmmss] use fixed patterns.
        ' [system.date] and [system.time] use the current culture's Long Date and Long Time
        ' formats, and [system.datetime] uses the culture's default date-time text.
        sInhalt = sInhalt.Replace("[system.pathwindows]", Environment.ExpandEnvironmentVariables("%WinDir%"))
        sInhalt = sInhalt.Replace("[system.pathapplication]", ralmetec.sPathProg)
        sInhalt = sInhalt.Replace("[system.pathapplication_data]", ralmetec.sPathApp)
        sInhalt = sInhalt.Replace("[system.date_yyyymmdd]", Format(Now(), "yyyyMMdd"))
        sInhalt = sInhalt.Replace("[system.date_yyyymmdd_hhmmss]", Format(Now(), "yyyyMMdd_HHmmss"))
        sInhalt = sInhalt.Replace("[system.date]", Format(Now(), "Long Date"))
        sInhalt = sInhalt.Replace("[system.time]", Format(Now(), "Long Time"))
        sInhalt = sInhalt.Replace("[system.datetime]", Now.ToString)
        sInhalt = sInhalt.Replace("[system.username]", ralmetec.envUserName)
        sInhalt = sInhalt.Replace("[system.machinename]", ralmetec.envMachineName)
        sInhalt = sInhalt.Replace("[system.userdomainname]", ralmetec.envUserDomainName)
        sInhalt = sInhalt.Replace("[system.uploadstarttime]", ralmetec.sUploadStartTime)
        sInhalt = sInhalt.Replace("[app.variable1]", ralmetec.appVar1)
        sInhalt = sInhalt.Replace("[app.variable2]", ralmetec.appVar2)
        sInhalt = sInhalt.Replace("[app.variable3]", ralmetec.appVar3)
        sInhalt = sInhalt.Replace("[app.variable4]", ralmetec.appVar4)
        sInhalt = sInhalt.Replace("[app.variable5]", ralmetec.appVar5)
        sInhalt = sInhalt.Replace("[app.webshopuser]", ralmetec.sActWebShopUser)
        sInhalt = sInhalt.Replace("[app.webshoppassword]", ralmetec.sActWebShopPWord)
        sInhalt = sInhalt.Replace("[system.dropbox]", ralmetec.sDropBoxPath)

        ' A counter is fetched only when its placeholder is present, because get_Counter
        ' increments and saves the counter on every call. All occurrences in one text get the same
        ' value.
        If sInhalt.IndexOf("[system.usercounter_daily]") <> -1 Then

            ' The Integer counter is converted to text implicitly by Replace.
            sInhalt = sInhalt.Replace("[system.usercounter_daily]", get_Counter(Counters.UserDaily))

        End If

        If sInhalt.IndexOf("[system.usercounter_eternally]") <> -1 Then

            sInhalt = sInhalt.Replace("[system.usercounter_eternally]", get_Counter(Counters.UserEternally))

        End If

        If sInhalt.IndexOf("[system.globalcounter_daily]") <> -1 Then

            sInhalt = sInhalt.Replace("[system.globalcounter_daily]", get_Counter(Counters.GlobalDaily))

        End If

        If sInhalt.IndexOf("[system.globalcounter_eternally]") <> -1 Then
            sInhalt = sInhalt.Replace("[system.globalcounter_eternally]", get_Counter(Counters.GlobalEternally))
        End If


        ' [system.character(0169)] becomes ChrW(169), and each pass replaces every occurrence of
        ' one code. If a pass changes nothing the loop stops, so a placeholder that cannot be
        ' matched does not keep it running.
        Do While sInhalt.IndexOf("[system.character") <> -1
            Dim sKey As String = IWR.Allg.get_WertAusString(sInhalt, "[system.character(", ")]")
            Dim sVorher As String = sInhalt
            sInhalt = sInhalt.Replace("[system.character(" & sKey & ")]", ChrW(CInt(sKey)))
            If sInhalt = sVorher Then Exit Do
        Loop


        Return sInhalt

    End Function

    Private Shared Function get_Counter(ByVal Counters As Counters) As Integer
        Dim KeyValue As Integer = 0
        Dim sCfg As String

        Select Case Counters
            Case Global.RALMETEC.Counters.UserDaily
                sCfg = ralmetec.sPathMyDoc & "\user.ini"
                ' The date is compared as dd.MM.yyyy text and written again on every call, so the
                ' counter restarts on the first use of a new day.
                If IWR.IO.INIRead(sCfg, "COUNTER", "DATE", "") = Format(Now, "dd.MM.yyyy") Then
                    KeyValue = IWR.IO.INIRead(sCfg, "COUNTER", "DAILY", "0") + 1
                Else
                    KeyValue = 1
                End If
                IWR.IO.INIWrite(sCfg, "COUNTER", "DAILY", KeyValue.ToString)
                IWR.IO.INIWrite(sCfg, "COUNTER", "DATE", Format(Now, "dd.MM.yyyy"))

            Case Global.RALMETEC.Counters.UserEternally
                sCfg = ralmetec.sPathMyDoc & "\user.ini"
                KeyValue = IWR.IO.INIRead(sCfg, "COUNTER", "ETERNALLY", "0") + 1
                IWR.IO.INIWrite(sCfg, "COUNTER", "ETERNALLY", KeyValue.ToString)

            Case Global.RALMETEC.Counters.GlobalDaily
                sCfg = ralmetec.sPathApp & "\global.ini"
                If IWR.IO.INIRead(sCfg, "COUNTER", "DATE", "") = Format(Now, "dd.MM.yyyy") Then
                    KeyValue = IWR.IO.INIRead(sCfg, "COUNTER", "DAILY", "0") + 1
                Else
                    KeyValue = 1
                End If
                IWR.IO.INIWrite(sCfg, "COUNTER", "DAILY", KeyValue.ToString)
                IWR.IO.INIWrite(sCfg, "COUNTER", "DATE", Format(Now, "dd.MM.yyyy"))

            Case Global.RALMETEC.Counters.GlobalEternally
                sCfg = ralmetec.sPathApp & "\global.ini"
                KeyValue = IWR.IO.INIRead(sCfg, "COUNTER", "ETERNALLY", "0") + 1
                IWR.IO.INIWrite(sCfg, "COUNTER", "ETERNALLY", KeyValue.ToString)

        End Select

        ' The rights check comes after the writes and only shows a message; the counter value is
        ' returned either way.
        If Not check_Rights(sCfg) Then
            IWR.Allg.show_Message(String.Format(translate.GetString("Err_Rechte1"), sCfg) & vbNewLine & _
                                  String.Format(translate.GetString("Err_Rechte2")) & vbNewLine & _
                                  vbNewLine & String.Format(translate.GetString("Err_Rechte3")), MsgBoxStyle.Critical)
        End If

        Return KeyValue
    End Function

    ''' <summary>
    ''' Replaces each bracketed placeholder in sValue with the value of the matching column in row
    ''' iRow of dt. The token is the text with "[import." and "]" removed and lowercased, so
    ''' [import.Artikel] looks up column artikel. A token without a matching column or row becomes
    ''' {token} so the loop does not find it again, and braces turn back into brackets at the end.
    ''' An unmatched [import.Artikel] thus comes back as [artikel], [col.a] as [col.a], and any
    ''' braces already in sValue also become brackets.
    ''' </summary>
    Public Shared Function get_DateiImportVariable(ByVal sValue As String, ByVal dt As DataTable, ByVal iRow As Integer, ByVal iCol As Integer) As String
        Dim sWert As String
        Dim sToken As String
        Dim bln As Boolean

        Dim sVariables As String

        Do
            ' Takes the first [..] span with its brackets. The loop ends when none is left, which
            ' depends on every found span being replaced by text without square brackets.
            sWert = IWR.Allg.get_WertAusString(sValue, "[", "]", True)
            If sWert <> "" Then
                bln = False
                sToken = sWert.Replace("[import.", "").ToLower
                sToken = sToken.Replace("]", "")
                If Not dt Is Nothing Then
                    ' Nothing, an unknown column or a row past the table's end all lead to the
                    ' {token} form.
                    If dt.Columns.Contains(sToken) Then
                        If iRow < dt.Rows.Count Then
                            sVariables = dt.Rows(iRow).Item(sToken).ToString
                            bln = True
                        End If
                    End If
                End If
                If bln = False Then
                    sVariables = "{" & sToken & "}"
                End If

                ' Replace substitutes every occurrence of the same placeholder in one pass.
                sValue = sValue.Replace(sWert, sVariables)
            End If
        Loop Until sWert = ""

        sValue = sValue.Replace("{", "[")
        sValue = sValue.Replace("}", "]")

        Return sValue
    End Function

    ''' <summary>
    ''' Opens the lookup database connection described by the profile's lookup settings. The file
    ''' path goes through replace_Variable with row 0 of the current scans, so it may contain
    ''' placeholders. Integrated security is used only when the connection type needs the choice and
    ''' the authentication text contains "windows" in any casing. On an error the message is shown,
    ''' and the connection object is returned either way.
    ''' </summary>
    Public Shared Function init_LookupDB() As DBConnection
        Dim DbCon As New DBConnection
        DbCon.getConnections()

        ' The connection type text from the profile selects which parameter object DBConnection
        ' provides; getConnections is called first.
        Dim params As ConParams = DbCon.getParamObject(profile.lkType)


        params.UserName = profile.lkUser
        params.FilePath = replace_Variable(ralmetec.act_dtScans, profile.lkFile, 0)
        params.DatabaseName = profile.lkName
        params.UserPassword = profile.lkPassword
        params.ServerAdress = profile.lkServer
        params.ServerPort = profile.lkPort
        ' lkServerMode is passed as read from the profile.
        params.UseServerAdress = profile.lkServerMode

        If params.NeedsIntergratedSecurity Then

            If profile.lkAuth.ToLower.IndexOf("windows") <> -1 Then
                params.UseIntergratedSec = True
            Else
                params.UseIntergratedSec = False
            End If
        Else
            'don't need and don't have Integrated Security
            params.UseIntergratedSec = False
        End If

        ' After openConn, errors are reported only through getErrorMessage; an empty message means
        ' the connection opened.
        DbCon.openConn(params)

        If DbCon.getErrorMessage <> "" Then
            IWR.Allg.show_Message(DbCon.getErrorMessage, MsgBoxStyle.Critical)
            Return DbCon
        Else
            Return DbCon
        End If
    End Function

    ''' <summary>
    ''' Returns the value of the [lookup.&lt;column&gt;] placeholder in sValue for one scan row.
    ''' With bAbfrageAusfuehren True the lookup query runs, and its result is kept in the Static
    ''' lkDataTable. Calls with False reuse the last result, so all lookup placeholders of a row
    ''' need one query. Lookup disabled returns sValue unchanged; a result with no row or no such
    ''' column returns "".
    ''' </summary>
    Public Shared Function get_LookupVariable(ByVal DbCon As DBConnection, ByVal sValue As String, ByVal sArr(,) As String, ByVal iRow As Integer, ByVal bAbfrageAusfuehren As Boolean) As String
        ' Static keeps the last query result between calls, shared by all callers of this method.
        Static lkDataTable As DataTable
        Dim sReturn As String = sValue

        With profile
            Dim i As Integer
            Dim sCol As String
            If .lkEnabled Then
                If bAbfrageAusfuehren Then
                    Dim sDataValue As String = profile.lkValue

                    ' When lkValue holds a [col.<name>] placeholder, the key becomes that column's
                    ' raw scan value for this row, cut and then formatted by get_ValueFormated as
                    ' the field definition says. The rest of lkValue is not kept. Without such a
                    ' placeholder lkValue itself is the key.
                    If sDataValue.ToLower.IndexOf("[col.") <> -1 Then
                        Dim Spalte As String = IWR.Allg.get_WertAusString(sDataValue, "[col.", "]").ToLower
                        For i = 0 To profile.FieldCount - 1
                            If Allg.get_FieldProperty(profile.FieldPropertyString, i, field_settings.Name).ToLower = Spalte Then
                                sDataValue = sArr(i, iRow)
                                ' Offset cutting uses the 1-based VonOffset and the width
                                ' Breite_OffsetBis. "ABC12345" with offset 4 and width 3 gives
                                ' "123". A shorter value that still reaches the offset keeps
                                ' everything from the offset ("ABC12" gives "12"); a value shorter
                                ' than the offset stays whole.
                                If Val(get_FieldProperty(profile.FieldPropertyString, i, field_settings.Offset)) <> 0 Then
                                    Dim iLen As Integer = get_FieldProperty(profile.FieldPropertyString, i, field_settings.Breite_OffsetBis)
                                    If sDataValue.Length < get_FieldProperty(profile.FieldPropertyString, i, field_settings.VonOffset) + iLen Then
                                        If sDataValue.Length >= get_FieldProperty(profile.FieldPropertyString, i, field_settings.VonOffset) Then
                                            sDataValue = sDataValue.Substring(get_FieldProperty(profile.FieldPropertyString, i, field_settings.VonOffset) - 1)
                                        End If
                                    Else
                                        sDataValue = sDataValue.Substring(get_FieldProperty(profile.FieldPropertyString, i, field_settings.VonOffset) - 1, get_FieldProperty(profile.FieldPropertyString, i, field_settings.Breite_OffsetBis))
                                    End If
                                End If

                                'formatieren?
                                sDataValue = get_ValueFormated(i, sDataValue)

                                Exit For
                            End If
                        Next
                    End If

                    ' The query result replaces the cached table even when it is empty or Nothing.
                    ' An error text from the connection is shown, and processing continues with
                    ' that result.
                    lkDataTable = DbCon.readData(.lkCatalog, .lkKey, sDataValue, .lkViewFields)
                    If DbCon.getErrorMessage <> "" Then
                        IWR.Allg.show_Message(DbCon.getErrorMessage, MsgBoxStyle.Critical)
                    End If
                End If
                sReturn = ""
                If Not lkDataTable Is Nothing Then
                    If lkDataTable.Rows.Count > 0 Then
                        sCol = IWR.Allg.get_WertAusString(sValue, "[lookup.", "]").ToLower
                        If lkDataTable.Columns.Contains(sCol) Then
                            ' Only the first result row is used; the column is matched by the
                            ' lowercased name written in the placeholder.
                            sReturn = lkDataTable.Rows(0).Item(sCol).ToString
                        End If
                    End If
                End If

            End If
        End With

        Return sReturn

    End Function

    ''' <summary>
    ''' Returns the first file in sPath that matches the pattern sFile (wildcards allowed), or "".
    ''' Directory.GetFiles does not specify an order, so with several matches the file system
    ''' decides which comes first.
    ''' </summary>
    Public Shared Function check_ImportFile(ByVal sPath As String, ByVal sFile As String) As String
        Dim arrFiles() As String

        arrFiles = Directory.GetFiles(sPath, sFile)
        If arrFiles.Length > 0 Then
            Return arrFiles(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns one property of one field definition: column 1 of {"A|1","B|2"} with property 1
    ''' gives "2". A column past the array gives "". A property index past the parts is logged and
    ''' gives "".
    ''' </summary>
    Public Shared Function get_FieldProperty(ByVal FieldPropertyString() As String, ByVal actCol As Integer, ByVal iProperty As Integer) As String
        Try
            ' Only the upper bound of actCol is checked. A negative column throws and ends up in
            ' the logged "" case.
            If actCol <= FieldPropertyString.Length - 1 Then
                Dim str As String() = FieldPropertyString(actCol).Split(New Char() {CChar("|")})
                Return str(iProperty)
            End If
        Catch ex As Exception
            errorLogger.Error("Error in get_FieldProperty.", ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Single-definition form of the same split; an index past the parts is logged and gives "".
    ''' </summary>
    Public Shared Function get_FieldProperty(ByVal FieldPropertyString As String, ByVal iProperty As Integer) As String
        Try
            Dim str As String() = FieldPropertyString.Split(New Char() {CChar("|")})
            Return str(iProperty)
        Catch ex As Exception
            errorLogger.Error("Error in get_FieldProperty.", ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Returns the definition with property fp replaced by value and rejoined with pipes: "A|0|x"
    ''' with index 1 and "5" gives "A|5|x". retStr starts as Nothing, which concatenates like an
    ''' empty string, and the leading pipe is cut off afterwards. An index past the parts throws to
    ''' the caller.
    ''' </summary>
    Public Shared Function set_FieldProperty(ByVal FieldPropertyString As String, ByVal fp As FeldProperty, ByVal value As String) As String
        Dim retStr As String
        Dim str As String() = FieldPropertyString.Split(New Char() {CChar("|")})
        str(fp) = value

        For i As Integer = 0 To str.Length - 1
            retStr = retStr & "|" & str(i)
        Next
        retStr = retStr.Substring(1)

        Return retStr

    End Function

    ''' <summary>
    ''' Fills the combo box with the names of the .ini files in the Profiles folder, without
    ''' extension. Each name is used both as the shown text and as the value.
    ''' </summary>
    Public Shared Sub load_ProfileCombo(ByVal cbo As ComboBox)
        Dim al As New ArrayList
        Dim dir As New DirectoryInfo(ralmetec.sPathProfile)

        For Each file As FileInfo In dir.GetFiles("*.ini")
            If dir.GetFiles(file.Name).Length > 0 Then
                al.Add(New Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))
            End If
        Next

        cbo.DataSource = al
        cbo.DisplayMember = "Name"
        cbo.ValueMember = "ID"

    End Sub

    ''' <summary>
    ''' Formats a raw value for column actCol when the field definition's Formatieren property is
    ''' non-zero; otherwise the value comes back unchanged. Width, left alignment and format become
    ''' a composite format: left-aligned, width 10, format 0.00 gives "{0,-10:0.00}". A mask with
    ''' "#" is numeric. A mask containing D, dd or ":", or starting with HHMM, is a date or time and
    ''' overrides #. Any other mask formats the text as it is. On an error the value is logged and
    ''' returned as it stood at that point.
    ''' </summary>
    Public Shared Function get_ValueFormated(ByVal actCol As Integer, ByVal sValue As String) As String
        Try

            If Val(get_FieldProperty(profile.FieldPropertyString, actCol, field_settings.Formatieren)) <> 0 Then

                ' The left-alignment property must convert with CBool, since "-" is added in front
                ' of the width only when it is true.
                Dim sFormat As String = IIf(CBool(get_FieldProperty(profile.FieldPropertyString, actCol, field_settings.Linksausrichten)), "-", "").ToString & get_FieldProperty(profile.FieldPropertyString, actCol, field_settings.BreiteFormat)
                sFormat = "{0," & sFormat & ":" & get_FieldProperty(profile.FieldPropertyString, actCol, field_settings.Format) & "}"

                Dim iMaskType As Integer = 0
                Dim sMask As String = get_FieldProperty(profile.FieldPropertyString, actCol, field_settings.Format)
                If sMask.IndexOf("#") <> -1 Then iMaskType = 1
                If sMask.IndexOf("D") <> -1 Then iMaskType = 2
                If sMask.IndexOf("dd") <> -1 Then iMaskType = 2
                If sMask.IndexOf(":") <> -1 Then iMaskType = 2
                If sMask.ToUpper.StartsWith("HHMM") Then iMaskType = 2

                Select Case iMaskType
                    Case 0
                        sValue = String.Format(sFormat, sValue)
                    Case 1
                        If sValue = String.Empty Then sValue = "0"
                        ' Separators are normalised before parsing. When both comma and dot occur,
                        ' the one that comes last is the decimal mark and the other is removed; a
                        ' single kind is taken as the decimal mark. Both are then replaced by the
                        ' current culture's decimal separator. "1.234,5" becomes 1234,5, and
                        ' "1,234" is read as one and 234 thousandths.
                        Dim ch_comma As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Dim isComma As Integer = sValue.LastIndexOf(",")
                        Dim isDot As Integer = sValue.LastIndexOf(".")
                        If Not (isComma = -1 Or isDot = -1) Then
                            If isComma > isDot Then
                                sValue = sValue.Replace(".", "")
                            End If
                            If isComma < isDot Then
                                sValue = sValue.Replace(",", "")
                            End If
                        End If
                        sValue = sValue.Replace(".", ch_comma)
                        sValue = sValue.Replace(",", ch_comma)

                        ' A [.] mask formats the value with a fixed number of implied decimals.
                        ' The count is the number of characters after "[." up to the closing
                        ' brace; the value is multiplied by 10 to that power and formatted without
                        ' the [.]. "{0,0:00#[.]000}" gives 3 decimals, so 1.5 becomes 1500 and is
                        ' formatted with 00#000 as 001500.
                        If sFormat.Contains("[.]") Then
                            'unbekannte Nachkommastellen werden als Ganzzahl übergeben
                            'Integer in Nachkommagestellen umrechnen
                            Dim strSplit As String() = sFormat.Split(New Char() {CChar("[")})
                            strSplit(1) = strSplit(1).Substring(2)
                            Dim iAnzahlNachkommastellenMaske As Integer = strSplit(1).Length - 1

                            ' Assigning the product to an Integer rounds it to a whole number.
                            Dim werIntegerStelle As Integer = CDbl(sValue) * (10 ^ (iAnzahlNachkommastellenMaske))
                            'Den Formatstring auf Standard zurücksetzen
                            sFormat = strSplit(0) & strSplit(1)

                            sValue = String.Format(sFormat, werIntegerStelle)
                        Else
                            sValue = String.Format(sFormat, CDbl(sValue))
                        End If
                    Case 2
                        ' The Dec patterns are matched only in this exact composite form (width 0,
                        ' no left alignment) and turn a time into decimal hours. For 08:30:36, Dec
                        ' HH.mm gives 8.5 (minutes/60 rounded to two places), Dec mm gives 850 and
                        ' Dec ss gives 85100.
                        If sFormat = "{0,0:Dec HH.mm}" Then
                            Dim temp As Double = CDate(sValue).Hour + (Math.Round(CDate(sValue).Minute / 60, 2))
                            sValue = temp.ToString
                        ElseIf sFormat = "{0,0:Dec mm}" Then
                            sValue = CULng((CDate(sValue).Hour + CDate(sValue).Minute / 60) * 100).ToString
                        ElseIf sFormat = "{0,0:Dec ss}" Then
                            sValue = CULng((CDate(sValue).Hour + (CDate(sValue).Minute / 60) + (CDate(sValue).Second / 3600)) * 10000).ToString
                        Else
                            ' Other date and time masks parse the value with CDate and apply the
                            ' composite format to the date.
                            sValue = String.Format(sFormat, CDate(sValue))
                        End If
                End Select

            End If

        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_bei") & " get_ValueFormated; " & sValue, ex)
        End Try

        Return sValue

    End Function

    ''' <summary>
    ''' Switches the calling thread's UI culture and recreates the shared resource manager for
    ''' RALMETEC.Resources. Later translate.GetString calls on this thread return that culture's
    ''' texts; other threads keep their culture.
    ''' </summary>
    Public Shared Sub set_language(ByVal sLanguage As String)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(sLanguage)
        ' GetCallingAssembly is the assembly of the code that called set_language, which must hold
        ' the RALMETEC.Resources resources.
        translate = New Resources.ResourceManager("RALMETEC.Resources", System.Reflection.Assembly.GetCallingAssembly())
    End Sub

    ''' <summary>
    ''' Shows the picture for the scanner model. The image is cleared first, so an unknown model
    ''' leaves the box empty.
    ''' </summary>
    Public Shared Sub set_ScannerImage(ByRef picScanner As PictureBox, ByVal sScanner As String)

        picScanner.Image = Nothing

        Try
            Select Case sScanner
                Case "CS1504"
                    picScanner.Image = My.Resources.cs1504
                Case "CS3000"
                    picScanner.Image = My.Resources.CS3000
                Case "OPN"
                    picScanner.Image = My.Resources.opn
                Case "OPN2002"
                    picScanner.Image = My.Resources.Opn2002
                Case "CLAB"
                    picScanner.Image = My.Resources.Clab
                Case "CE"
                    picScanner.Image = My.Resources.CE
                Case "SMARTSCANNDY"
                    picScanner.Image = My.Resources.smartScanndy
                Case "PELNERO"
                    picScanner.Image = My.Resources.PELNERO
                Case "COMDEVICE"
                    picScanner.Image = My.Resources.usb
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Applies an optional branding from brand\brand.ini, a path relative to the current directory.
    ''' The brand key must validate against company and city. Then header, info, logo, icon, text,
    ''' colour (default orangered) and go-button settings are loaded into licence, and True is
    ''' returned. A missing or invalid key gives False; the company and city read for the check stay
    ''' in licence.
    ''' </summary>
    Public Shared Function check_branding() As Boolean
        Dim sIni As String = "brand\brand.ini"

        ' An empty key means no branding, and none of the other brand values are read.
        licence.sBrandKey = IWR.IO.INIRead(sIni, "LICENCE", "KEY")

        If licence.sBrandKey <> String.Empty Then
            licence.sBrandCompany = IWR.IO.INIRead(sIni, "LICENCE", "COMPANY")
            licence.sBrandCity = IWR.IO.INIRead(sIni, "LICENCE", "CITY")

            Dim myCReg As cReg = New cReg

            ' The brand key is checked against company, city and a fixed product text joined
            ' without separators, in the same way as the scanner keys.
            If myCReg.IsKeyOK(licence.sBrandKey, licence.sBrandCompany & licence.sBrandCity & "081507264959104711IDCfullBRANDING") Then
                licence.sBrandImageHeader = IWR.IO.INIRead(sIni, "BRAND", "IMAGE_HEADER")
                licence.sBrandImageInfo = IWR.IO.INIRead(sIni, "BRAND", "IMAGE_INFO")
                licence.sBrandText = IWR.IO.INIRead(sIni, "BRAND", "TEXT")
                licence.sBrandColor = IWR.IO.INIRead(sIni, "BRAND", "COLOR", "orangered")
                licence.sBrandImageIcon = IWR.IO.INIRead(sIni, "BRAND", "ICON")
                licence.sBrandGoButton = IWR.IO.INIRead(sIni, "BRAND", "GOBUTTON")
                ' Unlike the other INI flags, GOBUTTONLEFT is compared case-sensitively, so only
                ' "TRUE" in capitals counts.
                licence.bBrandGoButtonLeft = IWR.IO.INIRead(sIni, "BRAND", "GOBUTTONLEFT", "FALSE") = "TRUE"
                licence.sBrandImageLogo = IWR.IO.INIRead(sIni, "BRAND", "IMAGE_LOGO")
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Applies proxy credentials to the default web proxy. With a domain, user and password are
    ''' bound to that domain. Without usable settings (mode neither 1 nor 2, or an error) the
    ''' credentials are cleared.
    ''' </summary>
    Public Shared Sub set_Proxy()
        Dim sProxyUrl As String = String.Empty
        Dim bProxyBypass As Boolean
        Dim sProxyUser As String = String.Empty
        Dim sProxyPassword As String = String.Empty
        Dim sProxyDomain As String = String.Empty

        If get_ProxySettings(sProxyUrl, sProxyUser, sProxyPassword, sProxyDomain, bProxyBypass) Then
            ' Only mode 2 fills a domain, so mode 1 always takes the two-argument credential.
            If sProxyDomain = String.Empty Then
                Net.WebRequest.DefaultWebProxy.Credentials = New NetworkCredential(sProxyUser, sProxyPassword)
            Else
                Net.WebRequest.DefaultWebProxy.Credentials = New NetworkCredential(sProxyUser, sProxyPassword, sProxyDomain)
            End If
        Else
            Net.WebRequest.DefaultWebProxy.Credentials = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Fills the proxy settings through the ByRef parameters and returns whether a proxy mode is
    ''' configured. Mode 1 asks the system default proxy which address it uses for a fixed probe URI
    ''' and whether that URI bypasses it, and sets the proxy's credentials at once. Mode 2 takes
    ''' URL, bypass and domain from AppData. Any other mode returns False. User and password, which
    ''' may contain placeholders, are filled only when the Windows-user option is off; otherwise
    ''' they stay empty.
    ''' </summary>
    Public Shared Function get_ProxySettings(ByRef ProxyURL As String, ByRef ProxyUser As String, ByRef ProxyPassword As String, ByRef ProxyDomain As String, ByRef ProxyBypass As Boolean) As Boolean
        Dim bReturn As Boolean = True
        Dim objAppData As AppData = AppData.getInstance()

        ProxyURL = String.Empty
        ProxyUser = String.Empty
        ProxyPassword = String.Empty
        ProxyBypass = False
        ProxyDomain = String.Empty

        If Not objAppData.pProxyUserWin Then
            ProxyUser = replace_Variable(ralmetec.act_dtScans, objAppData.pProxyUser, 0)
            ProxyPassword = replace_Variable(ralmetec.act_dtScans, objAppData.pProxyPassword, 0)
        End If

        Try
            Select Case objAppData.pProxyMode
                Case 1
                    ' The probe URI only serves to ask the system proxy configuration; nothing is
                    ' sent to it here.
                    Dim proxy As IWebProxy = Net.WebRequest.DefaultWebProxy
                    Dim prxUriSimple As Uri = New Uri("http://www.vendor.example")
                    Dim prxUri As Uri
                    ProxyBypass = proxy.IsBypassed(prxUriSimple)
                    If Not ProxyBypass Then
                        prxUri = proxy.GetProxy(prxUriSimple)
                        If Not prxUri Is Nothing Then
                            ProxyURL = prxUri.AbsoluteUri
                        End If
                    End If
                    ' With the Windows-user option set, these credentials are built from empty
                    ' strings.
                    Net.WebRequest.DefaultWebProxy.Credentials = New NetworkCredential(ProxyUser, ProxyPassword)

                Case 2
                    ' Manual settings are copied as stored; they are not checked here.
                    ProxyURL = objAppData.pProxyUrl
                    ProxyBypass = objAppData.pProxyBypass
                    ProxyDomain = objAppData.pProxyDomain

                Case Else
                    bReturn = False

            End Select

        Catch ex As Exception
            ' The inner exception's message is appended to the logged text, so a wrapped failure
            ' is visible in the log.
            Dim sErr As String = ex.Message
            If Not ex.InnerException Is Nothing Then
                sErr = sErr & ex.InnerException.Message
            End If
            errorLogger.Error(sErr, ex)
            bReturn = False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Reads the whole profile file. The text is lowercased before the test, so the placeholder is
    ''' found in any casing. A missing file throws to read_ConfigProfile.
    ''' </summary>
    Private Shared Function check_WebLoginUsed(ByVal sIni As String) As Boolean
        Dim sfile As String = File.ReadAllText(sIni)
        Return sfile.ToLower.Contains("[app.webshopuser]")
    End Function

    ''' <summary>
    ''' Shows the webshop login dialog. With bOnlyIfNotLoggedIn it is skipped when a webshop user is
    ''' already set or when the profile uses no login placeholder (bHasLogin False). Without that
    ''' flag the dialog is always shown.
    ''' </summary>
    Public Shared Sub Show_WebLogin(ByVal bOnlyIfNotLoggedIn As Boolean, ByVal bHasLogin As Boolean)
        Dim bret As Boolean = True
        If bOnlyIfNotLoggedIn Then

            ' Any non-empty user counts as logged in; the stored password is not checked here.
            If Not ralmetec.sActWebShopUser = String.Empty Then
                bret = False
            End If

            If bHasLogin = False Then
                bret = False
            End If
        End If

        If bret Then
            Dim frmCont As New frmContainer
            Dim ucWebshop As New uc_Set_Webshop

            frmCont.pSubForm = ucWebshop
            frmCont.Width = 500
            frmCont.Height = 300
            frmCont.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Loads the scanner driver for a model from
    ''' &lt;sPathProg&gt;\scanner\&lt;model&gt;\scanner&lt;model&gt;.dll, so CS1504 gives
    ''' ...\scanner\CS1504\scannerCS1504.dll. The device settings are set first, so they exist even
    ''' when loading fails. "NULL" sets the device settings and returns Nothing without loading a
    ''' library. A failure is logged (preferring the inner exception's message), stored in
    ''' sLastError, reported, and also returns Nothing.
    ''' </summary>
    Public Shared Function load_scanner(ByVal sScanner As String) As IScanner
        Dim oScanner As IScanner
        If sScanner = "NULL" Then
            set_ScannerDevice(sScanner)
            Return Nothing
        End If
        Dim sLib As String
        sLib = ralmetec.sPathProg & "\scanner\" & sScanner & "\scanner" & sScanner & ".dll"

        Try
            set_ScannerDevice(sScanner)
            ' scFactory creates the scanner object from the library path. Load errors often arrive
            ' wrapped, which is why the handlers below look at InnerException first.
            oScanner = scFactory.getScanner(sLib)
        Catch ex As Exception
            If ex.InnerException IsNot Nothing Then
                errorLogger.Error(ex.InnerException.Message, ex)
            Else
                errorLogger.Error(String.Format(translate.GetString("Err_ScannerInit"), sScanner), ex)
            End If
            ralmetec.sLastError = String.Format(translate.GetString("Err_ScannerInit"), sScanner)
            If ex.InnerException IsNot Nothing Then
                exManager.handleException(translate.GetString("Err_ScannerCommu") & vbNewLine & ex.InnerException.Message, String.Format(translate.GetString("Err_ScannerInit"), sScanner), String.Format(translate.GetString("Err_ScannerCheckInit"), sLib), ex)
            Else
                exManager.handleException(translate.GetString("Err_ScannerCommu"), String.Format(translate.GetString("Err_ScannerInit"), sScanner), String.Format(translate.GetString("Err_ScannerCheckInit"), sLib), ex)
            End If
            Return Nothing
        End Try

        Return oScanner
    End Function

    ''' <summary>
    ''' Reads a model's capability flags from the application configuration section
    ''' "scanner/&lt;model in lowercase&gt;" into scDevice. A flag counts as set only for the exact
    ''' text "true". Keys the section lacks leave the earlier values in scDevice, so they carry over
    ''' from a model set before; a missing section changes only the model name.
    ''' </summary>
    Public Shared Sub set_ScannerDevice(ByVal sScannerModel As String)
        With scDevice
            .sScannerModel = sScannerModel
            ' The section is expected to come back as a NameValueCollection. Nothing, for a model
            ' without a section, skips the loop.
            Dim nvc As System.Collections.Specialized.NameValueCollection = DirectCast(System.Configuration.ConfigurationManager.GetSection("scanner/" & sScannerModel.ToLower), System.Collections.Specialized.NameValueCollection)
            If Not nvc Is Nothing Then
                For i As Integer = 0 To nvc.Count - 1
                    ' Entries are matched by key below; the "type=" value extracted here does not
                    ' take part in that match.
                    Dim scannerString As String = nvc.Item(i) & "|"
                    Dim type As String = IWR.Allg.get_WertAusString(scannerString, "type=", "|")

                    Select Case nvc.Keys(i)
                        Case "need_port"
                            .sNeedPort = nvc.Item(i)
                        Case "need_parameter"
                            .bNeedParameter = (nvc.Item(i) = "true")
                        Case "default_baud"
                            .sDefaultBaud = nvc.Item(i)
                        Case "send_file"
                            .bWithSendFile = (nvc.Item(i) = "true")
                        Case "sync_automatic"
                            .bWithSyncAutomatic = (nvc.Item(i) = "true")
                        Case "sno"
                            .bWithSno = (nvc.Item(i) = "true")
                        Case "desc"
                            .sScannerName = nvc.Item(i)
                        Case "receive_file"
                            .bWithReceiveFile = (nvc.Item(i) = "true")
                        Case "path_structure"
                            .bWithPathStructure = (nvc.Item(i) = "true")
                        Case "delete"
                            .bWithDelete = (nvc.Item(i) = "true")
                        Case "clock"
                            .bWithClock = (nvc.Item(i) = "true")
                        Case "multi_parameter"
                            .bMultiParam = (nvc.Item(i) = "true")
                        Case "cfg_from_scanner"
                            .bCfgFromScanner = (nvc.Item(i) = "true")
                        Case "event"
                            ' The event value is assigned as text and converted implicitly to the
                            ' flag's type, not compared with "true" like the others.
                            .bWithEvents = nvc.Item(i)
                    End Select
                Next i

            End If
        End With

    End Sub

    ''' <summary>
    ''' Finds the Dropbox folder from the Dropbox host.db file in the user's roaming application
    ''' data; its second line is the folder path, Base64-encoded UTF-8. Returns True when found.
    ''' Otherwise, or when reading or decoding fails, the path stays &lt;sPathApp&gt;\dat\. The
    ''' result always ends with a backslash.
    ''' </summary>
    Public Shared Function get_DropboxFolder(ByRef sDropBoxPath As String) As Boolean
        Dim bReturn As Boolean = False
        ' The fallback is set before anything is read, so every failure path returns it.
        sDropBoxPath = ralmetec.sPathApp & "\dat\"

        Dim sPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The doubled backslashes are literal in Visual Basic; Windows path handling accepts
        ' repeated separators.
        sPath = sPath & "\\Dropbox\\host.db"

        Try
            If File.Exists(sPath) Then
                ' ReadAllLines(...)(1) throws for a file with fewer than two lines. The empty
                ' catch then keeps the fallback path.
                Dim DropboxPath = File.ReadAllLines(sPath)(1)
                DropboxPath = Encoding.UTF8.GetString(Convert.FromBase64String(DropboxPath))
                sDropBoxPath = DropboxPath
                bReturn = True
            End If
        Catch ex As Exception

        End Try

        If Not sDropBoxPath.EndsWith("\") Then sDropBoxPath = sDropBoxPath & "\"

        Return bReturn
    End Function

End Class
End Namespace
