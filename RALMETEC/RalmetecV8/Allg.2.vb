' Reads one INI profile into a profile structure passed by reference: the name is resolved to a
' path and checked, then the scanner model, the per-model device file, the field definitions with
' their condition profiles, the menu states and one block per settings section are read in turn.
' The main-profile flag decides how much shared state changes: only then are the five global
' condition profiles rebuilt, port and polling settings written to scDevice and ralmetec, and the
' result recorded as current with a copy in the profile folder. Option Strict Off lets the many
' string results reach fields and If tests by implicit conversion.
Option Strict Off
Option Explicit On

Imports AddOnInterface
Imports System.IO
Imports IWR_ALLG_WIN

Namespace RalmetecV8
Partial Public Class Allg


#Region "Datenbank"

    ''' <summary>
    ''' Reads one profile file into sProfileContainer. It returns False and shows an error only when
    ''' the file does not exist. When blnHauptprofil is True, it also resets the condition profiles,
    ''' sets ralmetec.sProfile, sets profile_last, and keeps a copy of the file in the profile folder.
    ''' </summary>
    Public Shared Function readConfigProfile(ByVal sProfile As String, ByVal blnHauptprofil As Boolean, ByRef sProfileContainer As profile_structure) As Boolean
        'Funktion: Lesen der Konfigurationsdatei´
        Const PgmPath As String = "Allg | readConfigProfile"

        Dim sConfig As String
        Dim sLine As String
        Dim sMeldung As String

        Dim strMain As String

        ' Holds one field definition split on "|". Indexes 9, 11 to 15 and 18 are read, so every
        ' non-empty field line must split into at least 19 parts after Check_Kompatible, or
        ' reading index 18 throws IndexOutOfRangeException.
        Dim arrLine As String()

        ' The function's return variable starts as True and only the missing-file branch sets it
        ' to False; the block after Labels tests it to choose between the error message and the
        ' main-profile bookkeeping.
        readConfigProfile = True

        sMeldung = ""
        sLine = ""

        ' The global condition profiles are replaced with new structures before the field loop, so
        ' load_ProfileCondition fills empty slots and no condition from an earlier main profile
        ' survives. The reset clears bGroup and bCheck on the global profile, not on
        ' sProfileContainer.
        If blnHauptprofil = True Then
            profile.bGroup = False
            profile.bCheck = False
            profile_Condition1 = New profile_structure
            profile_Condition2 = New profile_structure
            profile_Condition3 = New profile_structure
            profile_Condition4 = New profile_structure
            profile_Condition5 = New profile_structure

        End If

        ' A bare name with no folder part gets the profile folder and ".ini" added, so "Lager"
        ' becomes ralmetec.sPathProfile & "Lager.ini". A value that already has a folder, such as
        ' "D:\Ext\Lager.ini", is used as given. This concatenation needs sPathProfile to end with
        ' a backslash.
        If Path.GetFileName(sProfile) = sProfile Then
            ' The GetFileName test only checks for a folder part, not for an extension, so a bare
            ' "Lager.ini" also gets the suffix and becomes sPathProfile & "Lager.ini.ini".
            sProfile = ralmetec.sPathProfile & sProfile & ".ini"
        End If

        ' The full path is kept for every read and for the copy, while sProfile is cut down to the
        ' bare name: "D:\Ext\Lager.ini" leaves sProfileFullname as given and sProfile as "Lager".
        ' That short name is the profile name, the error box title and the later
        ' ralmetec.sProfile.
        Dim sProfileFullname As String = sProfile
        sProfile = Path.GetFileNameWithoutExtension(sProfile)

        ' A missing file is the one handled failure. The message is built from the "RALMETECFunctions1"
        ' format text with the full path, and the jump skips all reads, leaving sProfileContainer
        ' untouched.
        If Not File.Exists(sProfileFullname) Then
            readConfigProfile = False
            sMeldung = String.Format(translate.GetString("RALMETECFunctions1"), sProfileFullname)
            GoTo Labels
        Else

            Dim app As AppData = AppData.getInstance()
            ' The bare name (no folder, no extension) is stored, so two profiles with the same
            ' file name in different folders get the same sProfileName.
            sProfileContainer.sProfileName = sProfile

            '___________________________________________________________________________________________________________________________
            sProfileContainer.sScanner = IWR_WIN.IO.INIRead(sProfileFullname, "SCANNER", "MODEL", "")

            ' A stored model of "NULL" is treated as the file model, so the device file becomes
            ' sPathMyDoc & "\tmp\FILE.ini". A missing MODEL key leaves an empty string, which
            ' gives a device file named just ".ini" in the tmp folder.
            If sProfileContainer.sScanner = "NULL" Then
                sProfileContainer.sScanner = "FILE"
            End If

            ' Port and polling settings come from a per-model file in the tmp folder under the
            ' user's documents, not from the profile file. They are written to scDevice and ralmetec
            ' for the main profile only, so a condition profile leaves the main profile's in place.
            sConfig = ralmetec.sPathMyDoc & "\tmp\" & sProfileContainer.sScanner & ".ini"
            ' sPathMyDoc is joined with a leading backslash here, unlike sPathProfile, which is
            ' expected to end with one.
            If blnHauptprofil = True Then

                ' The port defaults to "-1" when the device file or key is missing.
                scDevice.sPort = IWR_WIN.IO.INIRead(sConfig, "SCANNER", "PORT", "-1")

                '___________________________________________________________________________________________________________________________
                If scDevice.sNeedPort = "false" Then
                    scDevice.sPort = "-1"
                End If

                scDevice.sPortBaud = IWR_WIN.IO.INIRead(sConfig, "SCANNER", "PORTBAUD", "0")

                scDevice.sPortParameter = IWR_WIN.IO.INIRead(sConfig, "SCANNER", "PORTPARAMETER", "")
                scDevice.sPortSuffix = IWR_WIN.IO.INIRead(sConfig, "SCANNER", "PORTSUFFIX", "")

                ' Each polling flag is True only for the text "true" in any letter case; "1",
                ' "yes" or an empty value all give False.
                ralmetec.bPollingBetrieb = (IWR_WIN.IO.INIRead(sConfig, "POLLING", "MODE", "").ToUpper = "TRUE")
                ralmetec.bPollMorePortsStarted = (IWR_WIN.IO.INIRead(sConfig, "POLLING", "STARTED", "").ToUpper = "TRUE")
                ralmetec.bPollFileStarted = (IWR_WIN.IO.INIRead(sConfig, "POLLING", "FILESTARTED", "").ToUpper = "TRUE")
                ralmetec.sPollPath = IWR_WIN.IO.INIRead(sConfig, "POLLING", "PATH", "")
                ralmetec.sPollFile = IWR_WIN.IO.INIRead(sConfig, "POLLING", "FILE", "")
                ralmetec.sPollPorts = IWR_WIN.IO.INIRead(sConfig, "POLLING", "PORTS", "")
                ' These two values are assigned straight from the returned strings, with 1 and 60
                ' as defaults when the key is missing; any conversion to the field's type happens
                ' implicitly under Option Strict Off.
                ralmetec.lPollPortToPortTime = IWR_WIN.IO.INIRead(sConfig, "POLLING", "PORTTOPORT_WAIT", "1")
                ralmetec.lPollIntervall = IWR_WIN.IO.INIRead(sConfig, "POLLING", "INTERVALL", "60")
                ralmetec.bPollUseIntervall = (IWR_WIN.IO.INIRead(sConfig, "POLLING", "USEINTERVALL", "").ToUpper = "TRUE")


                ' The five poll times are kept as raw text; nothing here checks their format.
                ralmetec.sPollTime1 = IWR_WIN.IO.INIRead(sConfig, "POLLING", "TIME1", "")
                ralmetec.sPollTime2 = IWR_WIN.IO.INIRead(sConfig, "POLLING", "TIME2", "")
                ralmetec.sPollTime3 = IWR_WIN.IO.INIRead(sConfig, "POLLING", "TIME3", "")
                ralmetec.sPollTime4 = IWR_WIN.IO.INIRead(sConfig, "POLLING", "TIME4", "")
                ralmetec.sPollTime5 = IWR_WIN.IO.INIRead(sConfig, "POLLING", "TIME5", "")
            End If


            '___________________________________________________________________________________________________________________________
            sProfileContainer.bConditions = False

            'Lesen der Felder und Eigenschaften aus der Profildatei
            sProfileContainer.FieldPropertyString = (IWR_WIN.IO.INIRead(sProfileFullname, "receiving_Fields").Split(ControlChars.NullChar))
            ' FieldCount ends as the index of the last non-empty entry plus one, not as a count of
            ' non-empty entries. For the entries "a", "", "c", "" it becomes 3; with no keys at
            ' all it stays 0.
            sProfileContainer.FieldCount = 0

            For lngIndex As Integer = 0 To sProfileContainer.FieldPropertyString.Length - 1

                If sProfileContainer.FieldPropertyString(lngIndex) <> "" Then

                    ' The value is fetched using the key name that still sits at this index; the
                    ' entry is only overwritten with the value line after the conversion below.
                    sLine = IWR_WIN.IO.INIRead(sProfileFullname, "receiving_Fields", sProfileContainer.FieldPropertyString(lngIndex), "")

                    ' Check_Kompatible transforms the raw line before it is split, and the
                    ' transformed text is what is stored back, so later code only sees lines in
                    ' the form it returns.
                    sLine = Check_Kompatible(sLine)

                    arrLine = sLine.Split("|"c)

                    ' From here on this entry holds the full "|"-separated definition, which later
                    ' code reads from FieldPropertyString instead of the INI file.
                    sProfileContainer.FieldPropertyString(lngIndex) = sLine

                    'Funkctionen und Variablen für die Appication
                    If arrLine(9) Then
                        sProfileContainer.bGroup = True
                    End If
                    ' Index 18 follows the same implicit Boolean conversion as index 9 and sets
                    ' bCheck only one way.
                    If arrLine(18) Then
                        sProfileContainer.bCheck = True
                    End If

                    If blnHauptprofil = True Then

                        ' Each of the five condition slots is offered to load_ProfileCondition
                        ' once per field line, with that field's entries 11 to 15; bConditions
                        ' turns True as soon as any call returns True. What a slot keeps across
                        ' several fields is decided inside load_ProfileCondition.
                        If load_ProfileCondition(arrLine(11), profile_Condition1) Then
                            sProfileContainer.bConditions = True
                        End If
                        If load_ProfileCondition(arrLine(12), profile_Condition2) Then
                            sProfileContainer.bConditions = True
                        End If
                        If load_ProfileCondition(arrLine(13), profile_Condition3) Then
                            sProfileContainer.bConditions = True
                        End If
                        If load_ProfileCondition(arrLine(14), profile_Condition4) Then
                            sProfileContainer.bConditions = True
                        End If
                        If load_ProfileCondition(arrLine(15), profile_Condition5) Then
                            sProfileContainer.bConditions = True
                        End If

                    End If


                    ' Set only for non-empty entries, so trailing empty entries from the split do
                    ' not raise the count.
                    sProfileContainer.FieldCount = lngIndex + 1
                End If


            Next lngIndex

            '___________________________________________________________________________________________________________________________

            'Lesen des Ordefeldes
            sProfileContainer.OrderColumn = (IWR_WIN.IO.INIRead(sProfileFullname, "misc", "orderColumn", ""))

            '___________________________________________________________________________________________________________________________

            'Checken des Menües
            For Each menu_entry As menu_structure In dicMenu.Values
                ' These two entries always get Indeterminate whatever the profile says, so they
                ' cannot be switched on or off per profile.
                If menu_entry.control_Name = "mnUAdminLogin" Or menu_entry.control_Name = "tsUser" Then
                    menu_entry.checkboxState = CheckState.Indeterminate
                Else

                    ' Every other menu entry gets its state from the MENU section, converted implicitly from
                    ' the stored number.
                    menu_entry.checkboxState = IWR_WIN.IO.INIRead(sProfileFullname, "MENU", menu_entry.control_Name, CStr(CheckState.Indeterminate))
                End If

                ' Writing by control name means two dicMenu entries with the same control_Name
                ' leave only the later one in dicActMenu.
                dicActMenu(menu_entry.control_Name) = menu_entry
            Next

            '___________________________________________________________________________________________________________________________


            'Lesen der In und Outputs
            sProfileContainer.FileEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "enabled", "0") '==1
            sProfileContainer.FilePath = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "path", "")
            sProfileContainer.FileName = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "file", "")
            ' The export mode defaults to "-1" when the key is missing, as do the Excel mode and
            ' start below.
            sProfileContainer.FileMode = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "mode", "-1")
            sProfileContainer.FileFormat_T = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_t", "0") '==1
            sProfileContainer.FileFormat_V = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_v", "0") '==1
            sProfileContainer.FileFormat_T_Char = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_t_char", "")
            sProfileContainer.FileFormat_V_top = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_v_top", "")
            sProfileContainer.FileFormat_V_body = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_v_body", "")
            sProfileContainer.FileFormat_V_bottom = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "format_v_bottom", "")

            ' "[13]" marks a line break inside a single-line INI value: "Head[13]Line" becomes
            ' "Head" followed by CRLF and "Line". The replace runs after the read, so the fields
            ' hold real line breaks from here on.
            sProfileContainer.FileFormat_V_top = sProfileContainer.FileFormat_V_top.Replace("[13]", vbCrLf)
            sProfileContainer.FileFormat_V_body = sProfileContainer.FileFormat_V_body.Replace("[13]", vbCrLf)
            sProfileContainer.FileFormat_V_bottom = sProfileContainer.FileFormat_V_bottom.Replace("[13]", vbCrLf)

            sProfileContainer.FileExEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "ex_enabled", "0") '==1
            sProfileContainer.FileExProg = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "ex_prog", "")
            sProfileContainer.FileExParam = IWR_WIN.IO.INIRead(sProfileFullname, "export_file", "ex_param", "")

            sProfileContainer.ExcelEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_excel", "enabled", "0") '==1
            sProfileContainer.ExcelFile = IWR_WIN.IO.INIRead(sProfileFullname, "export_excel", "file", "")
            sProfileContainer.ExcelPath = IWR_WIN.IO.INIRead(sProfileFullname, "export_excel", "path", "")
            sProfileContainer.ExcelMode = IWR_WIN.IO.INIRead(sProfileFullname, "export_excel", "mode", "-1")
            sProfileContainer.ExcelStart = IWR_WIN.IO.INIRead(sProfileFullname, "export_excel", "start", "-1")

            sProfileContainer.KeyboardEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "enabled", "0")
            sProfileContainer.KeyboardApplication = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "application", "")
            ' The keyboard action defaults to "NONE" and the wait time to "0" when the section is
            ' missing.
            sProfileContainer.KeyboardAction = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "action", "NONE")
            sProfileContainer.KeyboardWaitSec = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "waitsec", "0")
            sProfileContainer.KeyboardFields = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "keyboard_fields", "")
            sProfileContainer.KeyboardHeader = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "keyboard_header", "")
            sProfileContainer.KeyboardFooter = IWR_WIN.IO.INIRead(sProfileFullname, "export_keyboard", "keyboard_footer", "")

            sProfileContainer.PrintEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "enabled", "0") '==1
            sProfileContainer.PrintLayout = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "layout", "")
            sProfileContainer.PrintPrinter = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "printer", "")
            ' Print type, dialog and count default to "1", unlike the other print keys.
            sProfileContainer.PrintType = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "type", "1")
            sProfileContainer.PrintDialog = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "dialog", "1")
            sProfileContainer.PrintCount = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "count", "1")
            sProfileContainer.PrintOrder = IWR_WIN.IO.INIRead(sProfileFullname, "export_print", "order", "")

            sProfileContainer.MailEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "enabled", "0") '==1
            sProfileContainer.MailSMTP = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "smtp", "")
            sProfileContainer.MailSSL = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "ssl", "0") '==1
            sProfileContainer.MailUser = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "user", "")

            sProfileContainer.MailPassword = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "password", "")
            ' A value stored as "crypt[...]" is taken to be encrypted: get_WertAusString pulls out
            ' the text between "crypt[" and "]", and deCryptStringWith3Des turns it into plain
            ' text. Any other value is used as plain text unchanged. The FTP, database, lookup and
            ' cloud connection values follow the same pattern.
            If sProfileContainer.MailPassword.StartsWith("crypt[") Then
                Dim MailPasswordCrypt As String

                MailPasswordCrypt = Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sProfileContainer.MailPassword, "crypt[", "]", False)
                sProfileContainer.MailPassword = IWR_WIN.Allg.deCryptStringWith3Des(MailPasswordCrypt, "RALMETEC")
            End If

            sProfileContainer.MailSender = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "sender", "")
            sProfileContainer.MailTo = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "mailto", "")
            sProfileContainer.MailSubject = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "subject", "")

            sProfileContainer.MailBody = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "body", "")
            ' Mail body line breaks are stored as "[13]" and restored here, as with the file
            ' export templates.
            sProfileContainer.MailBody = sProfileContainer.MailBody.Replace("[13]", vbCrLf)

            sProfileContainer.MailSendAsText = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "sendastext", "0") '==1
            sProfileContainer.MailSendAsAttachment = IWR_WIN.IO.INIRead(sProfileFullname, "export_mail", "sendasattachment", "0") '==1

            sProfileContainer.FtpEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "enabled", "0") '==1
            sProfileContainer.FtpServer = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "server", "")
            ' The FTP port has no default, so a missing key leaves it empty rather than numeric.
            sProfileContainer.FtpPort = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "port", "")
            sProfileContainer.FtpAscii = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "ascii", "0") '==1
            sProfileContainer.FtpPassiv = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "passiv", "0") '==1
            sProfileContainer.FtpSSL = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "ssl", "0") '==1
            sProfileContainer.FtpSFTP = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "sftp", "0") '==1
            sProfileContainer.FtpPathServer = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "path", "")
            sProfileContainer.FtpUser = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "user", "")
            sProfileContainer.FtpPassword = IWR_WIN.IO.INIRead(sProfileFullname, "export_ftp", "password", "")

            ' Same "crypt[...]" unwrapping as for the mail password.
            If sProfileContainer.FtpPassword.StartsWith("crypt[") Then
                Dim FtpPasswordCrypt As String

                FtpPasswordCrypt = Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sProfileContainer.FtpPassword, "crypt[", "]", False)
                sProfileContainer.FtpPassword = IWR_WIN.Allg.deCryptStringWith3Des(FtpPasswordCrypt, "RALMETEC")
            End If

            sProfileContainer.WebEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "enabled", "0") '==1
            sProfileContainer.WebUrl = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "url", "")

            ' The TLS setting is kept as raw text with an empty default.
            sProfileContainer.WebTls = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "tls", "")

            ' strMain turns "true" or "false" in any letter case into "1" or "0"; any other text
            ' is kept as it is, so "yes" stays "yes" and a missing key gives "0".
            strMain = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "browserstart", "0")
            If strMain.ToLower = "true" Then strMain = "1"
            If strMain.ToLower = "false" Then strMain = "0"
            sProfileContainer.WebBrowserStart = strMain

            sProfileContainer.WebScriptEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "script_enabled", "0") '==1
            sProfileContainer.WebReqEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "request_enabled", "0") '==1
            sProfileContainer.WebAddOnEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "addon_enabled", "0") '==1

            ' The return string and form name are kept as raw text for the web export.
            sProfileContainer.WebRet = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "retstring", "")
            sProfileContainer.WebFormname = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "formname", "")

            ' The six request HTML and value keys pair up by number; each missing key gives an
            ' empty string.
            sProfileContainer.webReqHtml1 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html1", "")
            sProfileContainer.webReqHtml2 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html2", "")
            sProfileContainer.webReqHtml3 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html3", "")
            sProfileContainer.webReqHtml4 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html4", "")
            sProfileContainer.webReqHtml5 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html5", "")
            sProfileContainer.webReqHtml6 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_html6", "")

            sProfileContainer.webReqValue1 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value1", "")
            sProfileContainer.webReqValue2 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value2", "")
            sProfileContainer.webReqValue3 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value3", "")
            sProfileContainer.webReqValue4 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value4", "")
            sProfileContainer.webReqValue5 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value5", "")
            sProfileContainer.webReqValue6 = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "req_value6", "")

            ' The login flag is not a single key: check_WebLoginUsed derives it from the whole
            ' profile file.
            sProfileContainer.webHasLogin = check_WebLoginUsed(sProfileFullname)
            sProfileContainer.webReqFree = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "reqfree_enabled", "0") '==1

            sProfileContainer.webReqFreeHeader = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "reqfree_header", "")
            sProfileContainer.webReqFreeBody = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "reqfree_body", "")
            sProfileContainer.webReqFreeFooter = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "reqfree_footer", "")
            sProfileContainer.webReqFreeUrl = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "reqfree_url", "")

            sProfileContainer.webAddOnDll = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "addon_dll", "")
            sProfileContainer.webAddOnMain = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "addon_main", "")
            sProfileContainer.webAddOnItems = IWR_WIN.IO.INIRead(sProfileFullname, "export_web", "addon_items", "")
            ' Add-on main and item templates get the same "[13]" line-break replacement as the
            ' other multi-line texts.
            sProfileContainer.webAddOnMain = sProfileContainer.webAddOnMain.Replace("[13]", vbCrLf)
            sProfileContainer.webAddOnItems = sProfileContainer.webAddOnItems.Replace("[13]", vbCrLf)

            sProfileContainer.dbEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "enabled", "0") '==1
            sProfileContainer.dbType = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "type", "")
            sProfileContainer.dbServer = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "server", "")
            sProfileContainer.dbPort = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "port", "")
            sProfileContainer.dbServerMode = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "servermode", "0") '==1
            ' The stored-procedure mode defaults to "1", while the other database switches default
            ' to "0".
            sProfileContainer.dbStoredProcSingleMode = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "storedproceduremode", "1") '==1
            sProfileContainer.dbFile = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "file", "")
            sProfileContainer.dbName = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "dbname", "")
            sProfileContainer.dbUser = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "user", "")

            sProfileContainer.dbPassword = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "password", "")

            ' Same "crypt[...]" unwrapping for the database password.
            If sProfileContainer.dbPassword.StartsWith("crypt[") Then
                Dim dbPassWordCrypt As String
                dbPassWordCrypt = Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sProfileContainer.dbPassword, "crypt[", "]", False)
                sProfileContainer.dbPassword = IWR_WIN.Allg.deCryptStringWith3Des(dbPassWordCrypt, "RALMETEC")
            End If

            sProfileContainer.dbAuth = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "authentification", "")
            sProfileContainer.dbStoredProc = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "storedprocedure", "")
            sProfileContainer.dbCatalog = IWR_WIN.IO.INIRead(sProfileFullname, "export_db", "catalog", "")

            ' The lookup section uses the same key names as export_db but is stored in its own
            ' fields, so lookup and export can point to different databases.
            sProfileContainer.lkEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "enabled", "0") '==1
            sProfileContainer.lkType = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "type", "")
            sProfileContainer.lkServer = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "server", "")
            sProfileContainer.lkPort = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "port", "")
            sProfileContainer.lkServerMode = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "servermode", "0") '==1
            sProfileContainer.lkFile = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "file", "")
            sProfileContainer.lkName = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "dbname", "")
            sProfileContainer.lkUser = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "user", "")

            sProfileContainer.lkPassword = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "password", "")
            ' Same "crypt[...]" unwrapping for the lookup password.
            If sProfileContainer.lkPassword.StartsWith("crypt[") Then
                Dim lkPassWordCrypt As String

                lkPassWordCrypt = Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sProfileContainer.lkPassword, "crypt[", "]", False)
                sProfileContainer.lkPassword = IWR_WIN.Allg.deCryptStringWith3Des(lkPassWordCrypt, "RALMETEC")
            End If

            sProfileContainer.lkAuth = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "authentification", "")
            sProfileContainer.lkCatalog = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "catalog", "")

            sProfileContainer.lkKey = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "key", "")
            sProfileContainer.lkValue = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "value", "")
            sProfileContainer.lkViewFields = IWR_WIN.IO.INIRead(sProfileFullname, "lookup", "viewfields", "")

            ' The ten application variables each have a description, value, visibility, update,
            ' required and save setting, all read by number from the app_var section.
            sProfileContainer.appVar1_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_desc", "")
            sProfileContainer.appVar2_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_desc", "")
            sProfileContainer.appVar3_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_desc", "")
            sProfileContainer.appVar4_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_desc", "")
            sProfileContainer.appVar5_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_desc", "")
            sProfileContainer.appVar6_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_desc", "")
            sProfileContainer.appVar7_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_desc", "")
            sProfileContainer.appVar8_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_desc", "")
            sProfileContainer.appVar9_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_desc", "")
            sProfileContainer.appVar10_Desc = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_desc", "")

            sProfileContainer.appVar1_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_value", "")
            sProfileContainer.appVar2_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_value", "")
            sProfileContainer.appVar3_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_value", "")
            sProfileContainer.appVar4_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_value", "")
            sProfileContainer.appVar5_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_value", "")
            sProfileContainer.appVar6_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_value", "")
            sProfileContainer.appVar7_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_value", "")
            sProfileContainer.appVar8_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_value", "")
            sProfileContainer.appVar9_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_value", "")
            sProfileContainer.appVar10_Value = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_value", "")

            ' The application variables are also copied into the ralmetec globals. This happens for
            ' every loaded profile, not only for the main profile.
            ralmetec.appVar1 = sProfileContainer.appVar1_Value
            ralmetec.appVar2 = sProfileContainer.appVar2_Value
            ralmetec.appVar3 = sProfileContainer.appVar3_Value
            ralmetec.appVar4 = sProfileContainer.appVar4_Value
            ralmetec.appVar5 = sProfileContainer.appVar5_Value
            ralmetec.appVar6 = sProfileContainer.appVar6_Value
            ralmetec.appVar7 = sProfileContainer.appVar7_Value
            ralmetec.appVar8 = sProfileContainer.appVar8_Value
            ralmetec.appVar9 = sProfileContainer.appVar9_Value
            ralmetec.appVar10 = sProfileContainer.appVar10_Value

            sProfileContainer.appVisible1 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_visible", "0") '==1
            sProfileContainer.appVisible2 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_visible", "0") '==1
            sProfileContainer.appVisible3 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_visible", "0") '==1
            sProfileContainer.appVisible4 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_visible", "0") '==1
            sProfileContainer.appVisible5 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_visible", "0") '==1
            sProfileContainer.appVisible6 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_visible", "0") '==1
            sProfileContainer.appVisible7 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_visible", "0") '==1
            sProfileContainer.appVisible8 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_visible", "0") '==1
            sProfileContainer.appVisible9 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_visible", "0") '==1
            sProfileContainer.appVisible10 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_visible", "0") '==1

            sProfileContainer.appUpdate1 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_update", "0") '==1
            sProfileContainer.appUpdate2 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_update", "0") '==1
            sProfileContainer.appUpdate3 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_update", "0") '==1
            sProfileContainer.appUpdate4 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_update", "0") '==1
            sProfileContainer.appUpdate5 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_update", "0") '==1
            sProfileContainer.appUpdate6 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_update", "0") '==1
            sProfileContainer.appUpdate7 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_update", "0") '==1
            sProfileContainer.appUpdate8 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_update", "0") '==1
            sProfileContainer.appUpdate9 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_update", "0") '==1
            sProfileContainer.appUpdate10 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_update", "0") '==1

            sProfileContainer.appMust1 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_must", "0") '==1
            sProfileContainer.appMust2 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_must", "0") '==1
            sProfileContainer.appMust3 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_must", "0") '==1
            sProfileContainer.appMust4 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_must", "0") '==1
            sProfileContainer.appMust5 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_must", "0") '==1
            sProfileContainer.appMust6 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_must", "0") '==1
            sProfileContainer.appMust7 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_must", "0") '==1
            sProfileContainer.appMust8 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_must", "0") '==1
            sProfileContainer.appMust9 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_must", "0") '==1
            sProfileContainer.appMust10 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_must", "0") '==1

            ' Save defaults to "1" for every variable, while visible, update and required default
            ' to "0".
            sProfileContainer.appSave1 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var1_save", "1")
            sProfileContainer.appSave2 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var2_save", "1")
            sProfileContainer.appSave3 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var3_save", "1")
            sProfileContainer.appSave4 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var4_save", "1")
            sProfileContainer.appSave5 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var5_save", "1")
            sProfileContainer.appSave6 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var6_save", "1")
            sProfileContainer.appSave7 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var7_save", "1")
            sProfileContainer.appSave8 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var8_save", "1")
            sProfileContainer.appSave9 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var9_save", "1")
            sProfileContainer.appSave10 = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "var10_save", "1")

            ' The HID and active-window switches default to "0".
            sProfileContainer.appHID = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "hid", "0") '==1
            sProfileContainer.appWindowsActive = IWR_WIN.IO.INIRead(sProfileFullname, "app_var", "windowactiv", "0") '==1

            'Viewer
            sProfileContainer.viewSkin = IWR_WIN.IO.INIRead(sProfileFullname, "misc", "skin", "std")

            ' Deleting scans, deleting the view and the scan log default to "1", so a profile
            ' without these keys has them switched on.
            sProfileContainer.soDelScans = IWR_WIN.IO.INIRead(sProfileFullname, "misc", "delscans", "1") '==1
            sProfileContainer.soDelView = IWR_WIN.IO.INIRead(sProfileFullname, "misc", "delview", "1") '==1
            sProfileContainer.soScanLog = IWR_WIN.IO.INIRead(sProfileFullname, "misc", "scanlog", "1") '==1

            ' strMain is reused with the same normalization as the browser start value, but
            ' defaults to "1" here.
            strMain = IWR_WIN.IO.INIRead(sProfileFullname, "misc", "setclock", "1")
            If strMain.ToLower = "true" Then strMain = "1"
            If strMain.ToLower = "false" Then strMain = "0"
            sProfileContainer.soSetClock = strMain


            sProfileContainer.ImportPath = IWR_WIN.IO.INIRead(sProfileFullname, "import_file", "path", "")
            sProfileContainer.ImportFile = IWR_WIN.IO.INIRead(sProfileFullname, "import_file", "file", "")

            sProfileContainer.ImportFields = IWR_WIN.IO.INIRead(sProfileFullname, "import_file", "fields", "")

            ' The import separator defaults to ";" when the key is missing.
            sProfileContainer.ImportTrenner = IWR_WIN.IO.INIRead(sProfileFullname, "import_file", "separator", ";")

            'Synchronizer Daten

            sProfileContainer.syncAuto = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "auto", "1")
            If sProfileContainer.syncAuto.ToLower = "false" Then sProfileContainer.syncAuto = "0"
            If sProfileContainer.syncAuto.ToLower = "true" Then sProfileContainer.syncAuto = "1"


            ' Three numbered sync slots each hold a target and a path for both directions; each
            ' slot's delete switch below defaults to "0".
            sProfileContainer.syncToCe1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce1", "")
            sProfileContainer.syncToCe2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce2", "")
            sProfileContainer.syncToCe3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce3", "")
            sProfileContainer.syncToCePath1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce1_path", "")
            sProfileContainer.syncToCePath2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce2_path", "")
            sProfileContainer.syncToCePath3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "toce3_path", "")

            sProfileContainer.syncToPC1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc1", "")
            sProfileContainer.syncToPC2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc2", "")
            sProfileContainer.syncToPC3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc3", "")
            sProfileContainer.syncToPcPath1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc1_path", "")
            sProfileContainer.syncToPcPath2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc2_path", "")
            sProfileContainer.syncToPcPath3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "topc3_path", "")

            sProfileContainer.syncCeDel1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "cedel1", "0") '==1
            sProfileContainer.syncCeDel2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "cedel2", "0") '==1
            sProfileContainer.syncCeDel3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "cedel3", "0") '==1

            sProfileContainer.syncPcDel1 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "pcdel1", "0") '==1
            sProfileContainer.syncPcDel2 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "pcdel2", "0") '==1
            sProfileContainer.syncPcDel3 = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "pcdel3", "0") '==1

            sProfileContainer.syncBatch = IWR_WIN.IO.INIRead(sProfileFullname, "sync", "batch", "")

            ' The sync batch text also stores line breaks as "[13]".
            sProfileContainer.syncBatch = sProfileContainer.syncBatch.Replace("[13]", vbCrLf)

            sProfileContainer.viewGoRead = IWR_WIN.IO.INIRead(sProfileFullname, "view", "goread", "1") '==1
            sProfileContainer.viewGoSave = IWR_WIN.IO.INIRead(sProfileFullname, "view", "gosave", "1") '==1
            sProfileContainer.viewGoDel = IWR_WIN.IO.INIRead(sProfileFullname, "view", "godel", "1") '==1
            ' The value just read from godel is replaced at once, so viewGoDel always ends up
            ' equal to the misc delscans setting.
            sProfileContainer.viewGoDel = sProfileContainer.soDelScans

            sProfileContainer.viewExAction = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction", "1") '==1
            sProfileContainer.viewExAction1 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction1", "1") '==1
            sProfileContainer.viewExAction2 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction2", "1") '==1
            sProfileContainer.viewExAction3 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction3", "1") '==1
            sProfileContainer.viewExAction4 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction4", "1") '==1
            sProfileContainer.viewExAction5 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction5", "1") '==1
            sProfileContainer.viewExAction6 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction6", "1") '==1
            sProfileContainer.viewExAction7 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction7", "1") '==1
            ' The option to show all destinations defaults to "0", while the seven action switches
            ' above default to "1".
            sProfileContainer.viewExActionShowAllDestinations = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction_showAllDest", "0") '==1

            sProfileContainer.viewExDevice = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exdevice", "1") '==1
            sProfileContainer.viewExProfil = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil", "0") '==1
            sProfileContainer.viewExProfil1 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil1", "0") '==1
            sProfileContainer.viewExProfil2 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil2", "0") '==1
            sProfileContainer.viewExProfil3 = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil3", "0") '==1

            ' When a text key is missing, the default comes from translate.GetString, so the label
            ' follows the current UI language; the three extra profile texts below default to
            ' empty instead.
            sProfileContainer.viewExActionText = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exactiontext", translate.GetString("uc_EB_Action"))
            sProfileContainer.viewExAction1Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction1text", translate.GetString("uc_EB_Action1"))
            sProfileContainer.viewExAction2Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction2text", translate.GetString("uc_EB_Action2"))
            sProfileContainer.viewExAction3Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction3text", translate.GetString("uc_EB_Action3"))
            sProfileContainer.viewExAction4Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction4text", translate.GetString("uc_EB_Action4"))
            sProfileContainer.viewExAction5Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction5text", translate.GetString("uc_EB_Action5"))
            sProfileContainer.viewExAction6Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction6text", translate.GetString("uc_EB_Action6"))
            sProfileContainer.viewExAction7Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction7text", translate.GetString("uc_EB_Action7"))

            sProfileContainer.viewExDeviceText = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exdevicetext", translate.GetString("uc_EB_Scanner"))
            sProfileContainer.viewExProfilText = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofiltext", translate.GetString("uc_EB_Profil"))
            sProfileContainer.viewExProfil1Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil1text", "")
            sProfileContainer.viewExProfil2Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil2text", "")
            sProfileContainer.viewExProfil3Text = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil3text", "")
            sProfileContainer.viewExProfil1File = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil1file", "")
            sProfileContainer.viewExProfil2File = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil2file", "")
            sProfileContainer.viewExProfil3File = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exprofil3file", "")

            ' Val reads only the leading number and CInt rounds to even: "12px" gives 12, "abc"
            ' gives 0, and "12.5" gives 12.
            sProfileContainer.viewExActionSize = CInt(Val(IWR_WIN.IO.INIRead(sProfileFullname, "view", "exactionsize", "0")))
            sProfileContainer.viewExAction1Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction1image", "")
            sProfileContainer.viewExAction2Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction2image", "")
            sProfileContainer.viewExAction3Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction3image", "")
            sProfileContainer.viewExAction4Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction4image", "")
            sProfileContainer.viewExAction5Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction5image", "")
            sProfileContainer.viewExAction6Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction6image", "")
            sProfileContainer.viewExAction7Image = IWR_WIN.IO.INIRead(sProfileFullname, "view", "exaction7image", "")

            sProfileContainer.nbActionEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "enabled", "0") '==1
            ' Auto-close defaults to "9", and the ok and nok message switches default to "1", so a
            ' profile without an nb_action section still shows both messages.
            sProfileContainer.nbActionAutoClose = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "autoclose", "9")
            sProfileContainer.nbActionOkAppEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "ok_app_enabled", "0") '==1
            sProfileContainer.nbActionOkMsgEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "ok_msg_enabled", "1") '==1
            sProfileContainer.nbActionOkMsg = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "ok_msg", "")

            ' The ok and nok messages are stored with "[13]" as line breaks and restored here.
            sProfileContainer.nbActionOkMsg = sProfileContainer.nbActionOkMsg.Replace("[13]", vbCrLf)

            sProfileContainer.nbActionOkExProg = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "ok_app", "")
            sProfileContainer.nbActionOkExProgParam = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "ok_app_param", "")
            sProfileContainer.nbActionNOkAppEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "nok_app_enabled", "0") '==1
            sProfileContainer.nbActionNOkMsgEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "nok_msg_enabled", "1") '==1
            sProfileContainer.nbActionNOkMsg = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "nok_msg", "")
            sProfileContainer.nbActionNOkMsg = sProfileContainer.nbActionNOkMsg.Replace("[13]", vbCrLf)

            sProfileContainer.nbActionNOkExProg = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "nok_app", "")
            sProfileContainer.nbActionNOkExProgParam = IWR_WIN.IO.INIRead(sProfileFullname, "nb_action", "nok_app_param", "")

            ' The cloud switch defaults to "0", like the other enabled keys.
            sProfileContainer.cloudEnabled = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "enabled", "0")
            sProfileContainer.cloudConnectionString = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "connectionstring", "DefaultEndpointsProtocol=https;AccountName=myStorage;AccountKey=myKey;EndpointSuffix=core.windows.net")
            ' Same "crypt[...]" unwrapping for the cloud connection string, applied after the
            ' default has been filled in.
            If sProfileContainer.cloudConnectionString.StartsWith("crypt[") Then
                Dim cloudConnectionStringCrypt As String

                cloudConnectionStringCrypt = Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sProfileContainer.cloudConnectionString, "crypt[", "]", False)
                sProfileContainer.cloudConnectionString = IWR_WIN.Allg.deCryptStringWith3Des(cloudConnectionStringCrypt, "RALMETEC")
            End If
            ' The container, media link and media path have non-empty defaults, so they are set
            ' even when the identcloud section is missing.
            sProfileContainer.cloudContainer = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "container", "myContainer")
            sProfileContainer.cloudBlobPath = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "blobpath", "")
            sProfileContainer.cloudMediaLink = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "medialink", "[col.barcode]*.*")
            sProfileContainer.cloudMediaPath = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "mediapath", "C:\my documents\Device Communicator\Media\*.*")
            sProfileContainer.cloudMediaIndex = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "mediaindex", "")
            sProfileContainer.cloudMediaMeta = IWR_WIN.IO.INIRead(sProfileFullname, "identcloud", "mediameta", "")

        End If

' Both paths end here: the missing-file branch jumps in, and a successful read falls through after
' the last section.
Labels:

        ' On failure the message built from the format text is shown in a critical box with the
        ' bare profile name as its title; sProfileContainer keeps whatever it held before the
        ' call.
        If readConfigProfile = False Then
            '----FEHLER
            IWR_WIN.Windows.Forms.Message_Box(sMeldung, MsgBoxStyle.Critical, sProfile, "", "", False)
        Else

            ' Only a main profile updates ralmetec.sProfile, profile_last and the profile folder. A
            ' secondary profile only fills sProfileContainer and the shared globals set during
            ' reading.
            If blnHauptprofil Then
                ' This must stay ahead of the copy, because the target file name of the copy is
                ' built from ralmetec.sProfile.
                ralmetec.sProfile = sProfile

                ' The clone is taken from the global profile, not from sProfileContainer, so it
                ' reflects the data just read only when the caller passed profile itself as the
                ' container.
                profile_last = profile.Clone()
                'called if current profile changes to save the last choosen profile
                Dim newFile As String = Path.GetFullPath(Path.GetDirectoryName(sProfileFullname) & "\").ToLower
                ' Both sides are lower-cased, so a folder that differs only in letter case counts
                ' as the profile folder and is not copied. newFile gets a trailing backslash, so
                ' this match also needs sPathProfile to end with one. Example: "D:\Ext\Lager.ini"
                ' with sPathProfile "C:\Profiles\" is copied to "C:\Profiles\Lager.ini".
                ' GetFullPath writes both sides with the system's separators, so a profile folder
                ' written with mixed ones is still seen as the same folder (a copy onto itself
                ' empties the file under Mono).
                If newFile <> Path.GetFullPath(ralmetec.sPathProfile).ToLower Then
                    ' The overwrite flag replaces any existing profile of the same name in the
                    ' profile folder. An exception here leaves the function after ralmetec.sProfile and
                    ' profile_last have already been set.
                    File.Copy(sProfileFullname, ralmetec.sPathProfile & ralmetec.sProfile & ".ini", True)
                End If

            End If

        End If

    End Function

#End Region

End Class
End Namespace
