Imports System.Dynamic
Imports System.Runtime.CompilerServices
Imports ralmetec.modDeclarations
Imports RALMETEC.IWR_ALLG
Imports IWR_ALLG_WIN
Imports IWR_ALLG_WIN.IWR_WIN
Imports System.Text
Imports System.IO
Imports Microsoft.mshtml
Imports WebBrowserIntern

Namespace RalmetecV8
Partial Public Class Allg


    ''' <summary>
    ''' Writes every setting of the shared profile into its INI file and returns True. It returns
    ''' False only when the rights check fails, and in that case nothing is written. Settings are
    ''' written section by section in one pass, so a failure partway through leaves a file that
    ''' mixes old and new values.
    ''' </summary>
    Public Shared Function writeConfigProfile(ByVal sProfile As String) As Boolean


        ' The result is set through the function name before any work. The rights failure below
        ' leaves by Return False and does not go through this variable.
        writeConfigProfile = True


        ' Used only as the body of the message at the end, which is shown when the result variable
        ' is False.
        Dim Message_Box_Str As String = ""
        ' The name is joined without adding a separator, so sPathProfile must already end with
        ' one. For example, "C:\P\" and "Default" give "C:\P\Default.ini".
        Dim sProfilePathName As String = ralmetec.sPathProfile & sProfile & ".ini"


        ' Counter for the receiving_fields loop. It is declared at method scope, so it keeps its
        ' last value after the loop.
        Dim i As Integer 'Hilfsvariable

        'prüfen, ob Schreibrechte für Programmverzeichnis vorhanden sind
        If Allg.check_Rights(sProfilePathName) = False Then
            ' The check runs before the first write, so a read-only file is never partly
            ' rewritten. The early return also skips the profile_last snapshot, which keeps the
            ' unsaved profile different from the last saved one.
            Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Rechte1"), sProfilePathName) & vbNewLine &
                                      String.Format(translate.GetString("Err_Rechte2")) & vbNewLine & vbNewLine &
                                      String.Format(translate.GetString("Err_Rechte3")), MsgBoxStyle.Critical, "Meldung", "", "", False)
            ' Nothing has been written when this returns, not even the scanner file that
            ' write_ConfigScanner would produce. The shared profile is also left exactly as it
            ' was.
            Return False
        End If

        ' Every dotted member below reads the shared profile. The import block further down also
        ' assigns to it, so saving can change the in-memory profile as well as the file.
        With profile

            'Scanner Profil
            write_ConfigScanner()
            ' write_ConfigScanner, called just above, writes port and polling settings to a
            ' separate INI under the tmp folder, named after .sScanner. This key stores that same
            ' name in the profile.
            INIWrite(sProfilePathName, "SCANNER", "MODEL", .sScanner)

            'Fields
            INIWrite(sProfilePathName, "receiving_fields", Nothing, Nothing)
            ' Keys are 1-based, so field index 0 is stored under key "1". With FieldCount 0 only
            ' the section call above runs and no field keys are written.
            For i = 0 To .FieldCount - 1
                INIWrite(sProfilePathName, "receiving_fields", (i + 1).ToString, .FieldPropertyString(i))
            Next

            'Export
            'File
            INIWrite(sProfilePathName, "export_file", "enabled", .FileEnabled.ToString)
            ' The export folder and the file name are stored as two keys and are not joined here.
            ' A reader has to combine them itself.
            INIWrite(sProfilePathName, "export_file", "path", .FilePath)
            INIWrite(sProfilePathName, "export_file", "file", .FileName)
            ' ToString writes the value as text. The reader must parse back the same form for
            ' mode, format_t and format_v.
            INIWrite(sProfilePathName, "export_file", "mode", .FileMode.ToString)
            INIWrite(sProfilePathName, "export_file", "format_t", .FileFormat_T.ToString)
            INIWrite(sProfilePathName, "export_file", "format_v", .FileFormat_V.ToString)
            ' The separator character is written as it is, without the "[13]" encoding that the
            ' multi-line format_v values below receive.
            INIWrite(sProfilePathName, "export_file", "format_t_char", .FileFormat_T_Char)
            ' INI values hold a single line, so each CR+LF pair becomes the text "[13]". For
            ' example, "a" & vbNewLine & "b" is stored as "a[13]b". Only the full vbNewLine pair
            ' is replaced; a lone CR or LF is left as it is. The same encoding is used for every
            ' multi-line value below, and the reader has to reverse it.
            INIWrite(sProfilePathName, "export_file", "format_v_top", .FileFormat_V_top.Replace(vbNewLine, "[13]"))
            INIWrite(sProfilePathName, "export_file", "format_v_body", .FileFormat_V_body.Replace(vbNewLine, "[13]"))
            INIWrite(sProfilePathName, "export_file", "format_v_bottom", .FileFormat_V_bottom.Replace(vbNewLine, "[13]"))
            ' ex_prog and ex_param on the next lines are written raw. A line break inside them
            ' would not be turned into "[13]".
            INIWrite(sProfilePathName, "export_file", "ex_enabled", .FileExEnabled.ToString)
            INIWrite(sProfilePathName, "export_file", "ex_prog", .FileExProg)
            INIWrite(sProfilePathName, "export_file", "ex_param", .FileExParam)

            'Excel
            INIWrite(sProfilePathName, "export_excel", "enabled", .ExcelEnabled.ToString)
            ' The Excel section writes file before path, the reverse of export_file. Lookups go by
            ' key name, so the order has no effect on reading.
            INIWrite(sProfilePathName, "export_excel", "file", .ExcelFile)
            INIWrite(sProfilePathName, "export_excel", "path", .ExcelPath)
            INIWrite(sProfilePathName, "export_excel", "mode", .ExcelMode.ToString)
            ' start is written as text from ToString, like the other non-string settings.
            INIWrite(sProfilePathName, "export_excel", "start", .ExcelStart.ToString)

            'Tastatursimulation
            INIWrite(sProfilePathName, "export_keyboard", "enabled", .KeyboardEnabled.ToString)
            ' application, action and the three keyboard_* values are written without the "[13]"
            ' encoding, so they are expected to be single-line text.
            INIWrite(sProfilePathName, "export_keyboard", "application", .KeyboardApplication)
            INIWrite(sProfilePathName, "export_keyboard", "action", .KeyboardAction)
            ' The wait time is written through ToString. For a value of 2, the stored text is "2".
            INIWrite(sProfilePathName, "export_keyboard", "waitsec", .KeyboardWaitSec.ToString)
            INIWrite(sProfilePathName, "export_keyboard", "keyboard_fields", .KeyboardFields)
            INIWrite(sProfilePathName, "export_keyboard", "keyboard_header", .KeyboardHeader)
            INIWrite(sProfilePathName, "export_keyboard", "keyboard_footer", .KeyboardFooter)

            'Print
            INIWrite(sProfilePathName, "export_print", "enabled", .PrintEnabled.ToString)
            INIWrite(sProfilePathName, "export_print", "dialog", .PrintDialog.ToString)
            ' Layout and printer are plain strings. Only dialog, type and count pass through
            ' ToString.
            INIWrite(sProfilePathName, "export_print", "layout", .PrintLayout)
            INIWrite(sProfilePathName, "export_print", "printer", .PrintPrinter)
            INIWrite(sProfilePathName, "export_print", "type", .PrintType.ToString)
            INIWrite(sProfilePathName, "export_print", "count", .PrintCount.ToString)
            ' order is stored exactly as the profile holds it.
            INIWrite(sProfilePathName, "export_print", "order", .PrintOrder)

            'eMail
            INIWrite(sProfilePathName, "export_mail", "enabled", .MailEnabled.ToString)
            ' The SMTP server is written raw. Only the password in this section is encrypted.
            INIWrite(sProfilePathName, "export_mail", "smtp", .MailSMTP)
            INIWrite(sProfilePathName, "export_mail", "ssl", .MailSSL.ToString)
            ' The user name is stored in plain text, while the password on the next line goes
            ' through cryptStringWith3Des.
            INIWrite(sProfilePathName, "export_mail", "user", .MailUser)
            ' The encrypted password is wrapped in "crypt[" … "]", which marks the value as
            ' encrypted when the file is read back. The FTP, database and lookup passwords and the
            ' cloud connection string use the same wrapper and the same call.
            INIWrite(sProfilePathName, "export_mail", "password", "crypt[" & cryptStringWith3Des(.MailPassword, "RALMETEC") & "]")
            INIWrite(sProfilePathName, "export_mail", "subject", .MailSubject)
            INIWrite(sProfilePathName, "export_mail", "mailto", .MailTo)
            INIWrite(sProfilePathName, "export_mail", "sender", .MailSender)
            ' The mail body uses the same CR+LF to "[13]" encoding as the file format values. The
            ' subject, recipient and sender above are not encoded.
            INIWrite(sProfilePathName, "export_mail", "body", .MailBody.Replace(vbNewLine, "[13]"))
            ' sendastext and sendasattachment are two independent flags. Nothing here stops both
            ' from being True or both False.
            INIWrite(sProfilePathName, "export_mail", "sendastext", .MailSendAsText.ToString)
            INIWrite(sProfilePathName, "export_mail", "sendasattachment", .MailSendAsAttachment.ToString)

            'FTP
            INIWrite(sProfilePathName, "export_ftp", "enabled", .FtpEnabled.ToString)
            INIWrite(sProfilePathName, "export_ftp", "ascii", .FtpAscii.ToString)
            INIWrite(sProfilePathName, "export_ftp", "passiv", .FtpPassiv.ToString)
            ' The key export_ftp/password is written again after the nb_action section, with the
            ' same expression. The later write is the one that stays in the file.
            INIWrite(sProfilePathName, "export_ftp", "password", "crypt[" & cryptStringWith3Des(.FtpPassword, "RALMETEC") & "]")
            INIWrite(sProfilePathName, "export_ftp", "path", .FtpPathServer)
            ' The port is passed as it stands, without ToString, unlike the Boolean flags in this
            ' section.
            INIWrite(sProfilePathName, "export_ftp", "port", .FtpPort)
            INIWrite(sProfilePathName, "export_ftp", "server", .FtpServer)
            ' ssl and sftp are separate keys, so each flag is saved on its own.
            INIWrite(sProfilePathName, "export_ftp", "ssl", .FtpSSL.ToString)
            INIWrite(sProfilePathName, "export_ftp", "sftp", .FtpSFTP.ToString)
            INIWrite(sProfilePathName, "export_ftp", "user", .FtpUser)

            'Web
            INIWrite(sProfilePathName, "export_web", "enabled", .WebEnabled.ToString)
            ' url and tls are written raw. The four switches that follow go through ToString and
            ' are stored as "True" or "False".
            INIWrite(sProfilePathName, "export_web", "url", .WebUrl)
            INIWrite(sProfilePathName, "export_web", "tls", .WebTls)
            INIWrite(sProfilePathName, "export_web", "browserstart", .WebBrowserStart.ToString)
            INIWrite(sProfilePathName, "export_web", "script_enabled", .WebScriptEnabled.ToString)
            INIWrite(sProfilePathName, "export_web", "request_enabled", .WebReqEnabled.ToString)
            INIWrite(sProfilePathName, "export_web", "addon_enabled", .WebAddOnEnabled.ToString)
            INIWrite(sProfilePathName, "export_web", "retstring", .WebRet)
            INIWrite(sProfilePathName, "export_web", "formname", .WebFormname)
            ' The six req_htmlN keys come first, then the six req_valueN keys. Each pair shares
            ' the number N and is read back by that number.
            INIWrite(sProfilePathName, "export_web", "req_html1", .webReqHtml1)
            INIWrite(sProfilePathName, "export_web", "req_html2", .webReqHtml2)
            INIWrite(sProfilePathName, "export_web", "req_html3", .webReqHtml3)
            INIWrite(sProfilePathName, "export_web", "req_html4", .webReqHtml4)
            INIWrite(sProfilePathName, "export_web", "req_html5", .webReqHtml5)
            INIWrite(sProfilePathName, "export_web", "req_html6", .webReqHtml6)
            INIWrite(sProfilePathName, "export_web", "req_value1", .webReqValue1)
            INIWrite(sProfilePathName, "export_web", "req_value2", .webReqValue2)
            INIWrite(sProfilePathName, "export_web", "req_value3", .webReqValue3)
            INIWrite(sProfilePathName, "export_web", "req_value4", .webReqValue4)
            INIWrite(sProfilePathName, "export_web", "req_value5", .webReqValue5)
            INIWrite(sProfilePathName, "export_web", "req_value6", .webReqValue6)
            ' The free request has its own enable flag plus header, body, footer and url. Unlike
            ' addon_main and addon_items, none of these is "[13]"-encoded.
            INIWrite(sProfilePathName, "export_web", "reqfree_enabled", .webReqFree.ToString)
            INIWrite(sProfilePathName, "export_web", "reqfree_header", .webReqFreeHeader)
            INIWrite(sProfilePathName, "export_web", "reqfree_body", .webReqFreeBody)
            INIWrite(sProfilePathName, "export_web", "reqfree_footer", .webReqFreeFooter)
            INIWrite(sProfilePathName, "export_web", "reqfree_url", .webReqFreeUrl)
            INIWrite(sProfilePathName, "export_web", "addon_dll", .webAddOnDll)
            ' The add-on main and item texts may span lines, so they are encoded like the mail
            ' body.
            INIWrite(sProfilePathName, "export_web", "addon_main", .webAddOnMain.Replace(vbNewLine, "[13]"))
            INIWrite(sProfilePathName, "export_web", "addon_items", .webAddOnItems.Replace(vbNewLine, "[13]"))

            'DB
            INIWrite(sProfilePathName, "export_db", "enabled", .dbEnabled.ToString)
            ' The database section keeps the type, server, port and names as plain strings. Only
            ' servermode and storedproceduremode pass through ToString.
            INIWrite(sProfilePathName, "export_db", "type", .dbType)
            INIWrite(sProfilePathName, "export_db", "server", .dbServer)
            INIWrite(sProfilePathName, "export_db", "port", .dbPort)
            INIWrite(sProfilePathName, "export_db", "servermode", .dbServerMode.ToString)
            ' The key storedproceduremode takes its value from dbStoredProcSingleMode.
            INIWrite(sProfilePathName, "export_db", "storedproceduremode", .dbStoredProcSingleMode.ToString)
            INIWrite(sProfilePathName, "export_db", "file", .dbFile)
            INIWrite(sProfilePathName, "export_db", "dbname", .dbName)
            INIWrite(sProfilePathName, "export_db", "user", .dbUser)
            INIWrite(sProfilePathName, "export_db", "password", "crypt[" & cryptStringWith3Des(.dbPassword, "RALMETEC") & "]")
            ' The key is spelled "authentification", here and in the lookup section, and the
            ' reader has to use that exact spelling.
            INIWrite(sProfilePathName, "export_db", "authentification", .dbAuth)
            INIWrite(sProfilePathName, "export_db", "storedprocedure", .dbStoredProc)
            INIWrite(sProfilePathName, "export_db", "catalog", .dbCatalog)

            'Lookup
            INIWrite(sProfilePathName, "lookup", "enabled", .lkEnabled.ToString)
            ' The lookup section repeats the database keys, except that storedproceduremode and
            ' storedprocedure are absent. It adds key, value and viewfields.
            INIWrite(sProfilePathName, "lookup", "type", .lkType)
            INIWrite(sProfilePathName, "lookup", "server", .lkServer)
            INIWrite(sProfilePathName, "lookup", "port", .lkPort)
            INIWrite(sProfilePathName, "lookup", "servermode", .lkServerMode.ToString)
            INIWrite(sProfilePathName, "lookup", "file", .lkFile)
            INIWrite(sProfilePathName, "lookup", "dbname", .lkName)
            INIWrite(sProfilePathName, "lookup", "user", .lkUser)
            INIWrite(sProfilePathName, "lookup", "password", "crypt[" & cryptStringWith3Des(.lkPassword, "RALMETEC") & "]")
            INIWrite(sProfilePathName, "lookup", "authentification", .lkAuth)
            INIWrite(sProfilePathName, "lookup", "catalog", .lkCatalog)
            ' key, value and viewfields are written raw after the connection settings.
            INIWrite(sProfilePathName, "lookup", "key", .lkKey)
            INIWrite(sProfilePathName, "lookup", "value", .lkValue)
            INIWrite(sProfilePathName, "lookup", "viewfields", .lkViewFields)

            'Applikationsvariablen
            'Beschreibung
            INIWrite(sProfilePathName, "app_var", "var1_desc", .appVar1_Desc)
            ' There are ten application variable slots. Each slot N is spread over six groups of
            ' keys: varN_desc, varN_value, varN_visible, varN_update, varN_must and varN_save.
            INIWrite(sProfilePathName, "app_var", "var2_desc", .appVar2_Desc)
            INIWrite(sProfilePathName, "app_var", "var3_desc", .appVar3_Desc)
            INIWrite(sProfilePathName, "app_var", "var4_desc", .appVar4_Desc)
            INIWrite(sProfilePathName, "app_var", "var5_desc", .appVar5_Desc)
            INIWrite(sProfilePathName, "app_var", "var6_desc", .appVar6_Desc)
            INIWrite(sProfilePathName, "app_var", "var7_desc", .appVar7_Desc)
            INIWrite(sProfilePathName, "app_var", "var8_desc", .appVar8_Desc)
            INIWrite(sProfilePathName, "app_var", "var9_desc", .appVar9_Desc)
            INIWrite(sProfilePathName, "app_var", "var10_desc", .appVar10_Desc)
            'Value
            INIWrite(sProfilePathName, "app_var", "var1_value", .appVar1_Value)
            ' Values are written raw. A multi-line value would not be encoded the way the mail
            ' body is.
            INIWrite(sProfilePathName, "app_var", "var2_value", .appVar2_Value)
            INIWrite(sProfilePathName, "app_var", "var3_value", .appVar3_Value)
            INIWrite(sProfilePathName, "app_var", "var4_value", .appVar4_Value)
            INIWrite(sProfilePathName, "app_var", "var5_value", .appVar5_Value)
            INIWrite(sProfilePathName, "app_var", "var6_value", .appVar6_Value)
            INIWrite(sProfilePathName, "app_var", "var7_value", .appVar7_Value)
            INIWrite(sProfilePathName, "app_var", "var8_value", .appVar8_Value)
            INIWrite(sProfilePathName, "app_var", "var9_value", .appVar9_Value)
            INIWrite(sProfilePathName, "app_var", "var10_value", .appVar10_Value)
            'Visible
            INIWrite(sProfilePathName, "app_var", "var1_visible", .appVisible1.ToString)
            ' open_AppVar ORs these ten visible flags and opens its input form only when at least
            ' one is True. When that form is not cancelled, it saves through this function.
            INIWrite(sProfilePathName, "app_var", "var2_visible", .appVisible2.ToString)
            INIWrite(sProfilePathName, "app_var", "var3_visible", .appVisible3.ToString)
            INIWrite(sProfilePathName, "app_var", "var4_visible", .appVisible4.ToString)
            INIWrite(sProfilePathName, "app_var", "var5_visible", .appVisible5.ToString)
            INIWrite(sProfilePathName, "app_var", "var6_visible", .appVisible6.ToString)
            INIWrite(sProfilePathName, "app_var", "var7_visible", .appVisible7.ToString)
            INIWrite(sProfilePathName, "app_var", "var8_visible", .appVisible8.ToString)
            INIWrite(sProfilePathName, "app_var", "var9_visible", .appVisible9.ToString)
            INIWrite(sProfilePathName, "app_var", "var10_visible", .appVisible10.ToString)
            'Update
            INIWrite(sProfilePathName, "app_var", "var1_update", .appUpdate1.ToString)
            ' The update flags for slots 2 to 10 follow slot 1 in order, each written as "True" or
            ' "False".
            INIWrite(sProfilePathName, "app_var", "var2_update", .appUpdate2.ToString)
            INIWrite(sProfilePathName, "app_var", "var3_update", .appUpdate3.ToString)
            INIWrite(sProfilePathName, "app_var", "var4_update", .appUpdate4.ToString)
            INIWrite(sProfilePathName, "app_var", "var5_update", .appUpdate5.ToString)
            INIWrite(sProfilePathName, "app_var", "var6_update", .appUpdate6.ToString)
            INIWrite(sProfilePathName, "app_var", "var7_update", .appUpdate7.ToString)
            INIWrite(sProfilePathName, "app_var", "var8_update", .appUpdate8.ToString)
            INIWrite(sProfilePathName, "app_var", "var9_update", .appUpdate9.ToString)
            INIWrite(sProfilePathName, "app_var", "var10_update", .appUpdate10.ToString)
            'must
            INIWrite(sProfilePathName, "app_var", "var1_must", .appMust1.ToString)
            ' The must flags for each slot are stored the same way, as ToString text.
            INIWrite(sProfilePathName, "app_var", "var2_must", .appMust2.ToString)
            INIWrite(sProfilePathName, "app_var", "var3_must", .appMust3.ToString)
            INIWrite(sProfilePathName, "app_var", "var4_must", .appMust4.ToString)
            INIWrite(sProfilePathName, "app_var", "var5_must", .appMust5.ToString)
            INIWrite(sProfilePathName, "app_var", "var6_must", .appMust6.ToString)
            INIWrite(sProfilePathName, "app_var", "var7_must", .appMust7.ToString)
            INIWrite(sProfilePathName, "app_var", "var8_must", .appMust8.ToString)
            INIWrite(sProfilePathName, "app_var", "var9_must", .appMust9.ToString)
            INIWrite(sProfilePathName, "app_var", "var10_must", .appMust10.ToString)
            'save
            INIWrite(sProfilePathName, "app_var", "var1_save", .appSave1.ToString)
            ' The save flags close the per-slot groups. The hid and windowactiv keys follow as
            ' single values.
            INIWrite(sProfilePathName, "app_var", "var2_save", .appSave2.ToString)
            INIWrite(sProfilePathName, "app_var", "var3_save", .appSave3.ToString)
            INIWrite(sProfilePathName, "app_var", "var4_save", .appSave4.ToString)
            INIWrite(sProfilePathName, "app_var", "var5_save", .appSave5.ToString)
            INIWrite(sProfilePathName, "app_var", "var6_save", .appSave6.ToString)
            INIWrite(sProfilePathName, "app_var", "var7_save", .appSave7.ToString)
            INIWrite(sProfilePathName, "app_var", "var8_save", .appSave8.ToString)
            INIWrite(sProfilePathName, "app_var", "var9_save", .appSave9.ToString)
            INIWrite(sProfilePathName, "app_var", "var10_save", .appSave10.ToString)
            'hid
            INIWrite(sProfilePathName, "app_var", "hid", .appHID.ToString)
            'window activ
            INIWrite(sProfilePathName, "app_var", "windowactiv", .appWindowsActive.ToString)

            'Sync
            INIWrite(sProfilePathName, "sync", "auto", .syncAuto)
            ' There are three sync slots for each direction. toceN pairs with toceN_path, and
            ' topcN pairs with topcN_path, by number.
            INIWrite(sProfilePathName, "sync", "toce1", .syncToCe1)
            INIWrite(sProfilePathName, "sync", "toce2", .syncToCe2)
            INIWrite(sProfilePathName, "sync", "toce3", .syncToCe3)
            INIWrite(sProfilePathName, "sync", "toce1_path", .syncToCePath1)
            INIWrite(sProfilePathName, "sync", "toce2_path", .syncToCePath2)
            INIWrite(sProfilePathName, "sync", "toce3_path", .syncToCePath3)
            INIWrite(sProfilePathName, "sync", "topc1", .syncToPC1)
            INIWrite(sProfilePathName, "sync", "topc2", .syncToPC2)
            INIWrite(sProfilePathName, "sync", "topc3", .syncToPC3)
            INIWrite(sProfilePathName, "sync", "topc1_path", .syncToPcPath1)
            INIWrite(sProfilePathName, "sync", "topc2_path", .syncToPcPath2)
            INIWrite(sProfilePathName, "sync", "topc3_path", .syncToPcPath3)
            ' The delete flags are likewise three per direction: cedel1 to cedel3 and pcdel1 to
            ' pcdel3.
            INIWrite(sProfilePathName, "sync", "cedel1", .syncCeDel1.ToString)
            INIWrite(sProfilePathName, "sync", "cedel2", .syncCeDel2.ToString)
            INIWrite(sProfilePathName, "sync", "cedel3", .syncCeDel3.ToString)
            INIWrite(sProfilePathName, "sync", "pcdel1", .syncPcDel1.ToString)
            INIWrite(sProfilePathName, "sync", "pcdel2", .syncPcDel2.ToString)
            INIWrite(sProfilePathName, "sync", "pcdel3", .syncPcDel3.ToString)
            ' The sync batch text may span lines and gets the "[13]" encoding.
            INIWrite(sProfilePathName, "sync", "batch", .syncBatch.Replace(vbNewLine, "[13]"))

            'medien
            INIWrite(sProfilePathName, "misc", "skin", .viewSkin)
            ' Of the misc keys, only skin is a raw string. The four so* flags pass through
            ' ToString.
            INIWrite(sProfilePathName, "misc", "delview", .soDelView.ToString)
            INIWrite(sProfilePathName, "misc", "delscans", .soDelScans.ToString)
            INIWrite(sProfilePathName, "misc", "setclock", .soSetClock.ToString)
            INIWrite(sProfilePathName, "misc", "scanlog", .soScanLog.ToString)

            'Import
            If scDevice.sTypeOfCommunication = "file" And .ImportPath = String.Empty Then
                ' sPathApp is joined with a leading backslash here, unlike sPathProfile. For
                ' example, "C:\App" gives "C:\App\dta".
                .ImportPath = ralmetec.sPathApp & "\dta"
                ' The default file pattern takes every .csv file in that folder.
                .ImportFile = "*.csv"
                ' The default column separator is a semicolon.
                .ImportTrenner = ";"
                ' The default field list names fields 1 and 2.
                .ImportFields = "1,2"
            End If
            ' Whether the defaults above were applied or not, the import keys are always written.
            ' An empty ImportPath is stored as empty whenever the communication type is not
            ' "file".
            INIWrite(sProfilePathName, "import_file", "path", .ImportPath)
            INIWrite(sProfilePathName, "import_file", "file", .ImportFile)
            INIWrite(sProfilePathName, "import_file", "fields", .ImportFields)
            ' The separator setting is saved under the key "separator", taking its value from
            ' ImportTrenner.
            INIWrite(sProfilePathName, "import_file", "separator", .ImportTrenner)


            ' The view flags are written as Boolean text, the same as the flags in the other
            ' sections.
            INIWrite(sProfilePathName, "view", "goread", .viewGoRead.ToString)
            INIWrite(sProfilePathName, "view", "gosave", .viewGoSave.ToString)
            INIWrite(sProfilePathName, "view", "godel", .viewGoDel.ToString)
            INIWrite(sProfilePathName, "view", "exaction", .viewExAction.ToString)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exaction1", .viewExAction1.ToString)
            ' Seven numbered action slots follow the main exaction key. The same numbers 1 to 7
            ' reappear in the exactionNtext and exactionNimage keys below.
            INIWrite(sProfilePathName, "view", "exaction2", .viewExAction2.ToString)
            INIWrite(sProfilePathName, "view", "exaction3", .viewExAction3.ToString)
            INIWrite(sProfilePathName, "view", "exaction4", .viewExAction4.ToString)
            INIWrite(sProfilePathName, "view", "exaction5", .viewExAction5.ToString)
            INIWrite(sProfilePathName, "view", "exaction6", .viewExAction6.ToString)
            INIWrite(sProfilePathName, "view", "exaction7", .viewExAction7.ToString)
            '_______________________________________________________________
            'Aktion alleAnzeigen
            INIWrite(sProfilePathName, "view", "exaction_showAllDest", .viewExActionShowAllDestinations.ToString)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exdevice", .viewExDevice.ToString)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exprofil", .viewExProfil.ToString)
            ' Three numbered profile slots follow the main exprofil key. They match exprofilNtext
            ' and exprofilNfile below.
            INIWrite(sProfilePathName, "view", "exprofil1", .viewExProfil1.ToString)
            INIWrite(sProfilePathName, "view", "exprofil2", .viewExProfil2.ToString)
            INIWrite(sProfilePathName, "view", "exprofil3", .viewExProfil3.ToString)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exactiontext", .viewExActionText)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exaction1text", .viewExAction1Text)
            ' The action texts are written raw, one per slot.
            INIWrite(sProfilePathName, "view", "exaction2text", .viewExAction2Text)
            INIWrite(sProfilePathName, "view", "exaction3text", .viewExAction3Text)
            INIWrite(sProfilePathName, "view", "exaction4text", .viewExAction4Text)
            INIWrite(sProfilePathName, "view", "exaction5text", .viewExAction5Text)
            INIWrite(sProfilePathName, "view", "exaction6text", .viewExAction6Text)
            INIWrite(sProfilePathName, "view", "exaction7text", .viewExAction7Text)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exdevicetext", .viewExDeviceText)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exprofiltext", .viewExProfilText)
            ' The texts for the profile slots are written raw, like the action texts.
            INIWrite(sProfilePathName, "view", "exprofil1text", .viewExProfil1Text)
            INIWrite(sProfilePathName, "view", "exprofil2text", .viewExProfil2Text)
            INIWrite(sProfilePathName, "view", "exprofil3text", .viewExProfil3Text)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exprofil1file", .viewExProfil1File)
            ' Only the numbered profile slots have a file key. The main exprofil entry has none.
            INIWrite(sProfilePathName, "view", "exprofil2file", .viewExProfil2File)
            INIWrite(sProfilePathName, "view", "exprofil3file", .viewExProfil3File)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exactionsize", .viewExActionSize.ToString)
            '_______________________________________________________________
            INIWrite(sProfilePathName, "view", "exaction1image", .viewExAction1Image)
            ' Only the numbered actions 1 to 7 have an image key. There is no image for the main
            ' exaction entry.
            INIWrite(sProfilePathName, "view", "exaction2image", .viewExAction2Image)
            INIWrite(sProfilePathName, "view", "exaction3image", .viewExAction3Image)
            INIWrite(sProfilePathName, "view", "exaction4image", .viewExAction4Image)
            INIWrite(sProfilePathName, "view", "exaction5image", .viewExAction5Image)
            INIWrite(sProfilePathName, "view", "exaction6image", .viewExAction6Image)
            INIWrite(sProfilePathName, "view", "exaction7image", .viewExAction7Image)

            'Benachrichtigungen bei Aktionen
            INIWrite(sProfilePathName, "nb_action", "enabled", .nbActionEnabled.ToString)
            ' The ok and nok sides each store five values: msg_enabled, app_enabled, msg, app and
            ' app_param. Only the two message texts are "[13]"-encoded.
            INIWrite(sProfilePathName, "nb_action", "autoclose", .nbActionAutoClose.ToString)
            INIWrite(sProfilePathName, "nb_action", "ok_msg_enabled", .nbActionOkMsgEnabled.ToString)
            INIWrite(sProfilePathName, "nb_action", "ok_app_enabled", .nbActionOkAppEnabled.ToString)
            INIWrite(sProfilePathName, "nb_action", "ok_msg", .nbActionOkMsg.Replace(vbNewLine, "[13]"))
            ' The program to start and its parameters are written raw.
            INIWrite(sProfilePathName, "nb_action", "ok_app", .nbActionOkExProg)
            INIWrite(sProfilePathName, "nb_action", "ok_app_param", .nbActionOkExProgParam)
            INIWrite(sProfilePathName, "nb_action", "nok_msg_enabled", .nbActionNOkMsgEnabled.ToString)
            INIWrite(sProfilePathName, "nb_action", "nok_app_enabled", .nbActionNOkAppEnabled.ToString)
            INIWrite(sProfilePathName, "nb_action", "nok_msg", .nbActionNOkMsg.Replace(vbNewLine, "[13]"))
            INIWrite(sProfilePathName, "nb_action", "nok_app", .nbActionNOkExProg)
            INIWrite(sProfilePathName, "nb_action", "nok_app_param", .nbActionNOkExProgParam)


            ' The key, section and expression are the same as in the FTP section above, so this
            ' writes the same key a second time.
            INIWrite(sProfilePathName, "export_ftp", "password", "crypt[" & cryptStringWith3Des(.FtpPassword, "RALMETEC") & "]")

            'Identcloud
            INIWrite(sProfilePathName, "identcloud", "enabled", .cloudEnabled.ToString)
            ' The identcloud section begins with the encrypted connection string. The remaining
            ' six keys are written raw.
            INIWrite(sProfilePathName, "identcloud", "connectionstring", "crypt[" & cryptStringWith3Des(.cloudConnectionString, "RALMETEC") & "]")
            INIWrite(sProfilePathName, "identcloud", "container", .cloudContainer)
            INIWrite(sProfilePathName, "identcloud", "blobpath", .cloudBlobPath)
            INIWrite(sProfilePathName, "identcloud", "medialink", .cloudMediaLink)
            INIWrite(sProfilePathName, "identcloud", "mediapath", .cloudMediaPath)
            ' mediaindex and mediameta are written as they stand, like the other media keys.
            INIWrite(sProfilePathName, "identcloud", "mediaindex", .cloudMediaIndex)
            INIWrite(sProfilePathName, "identcloud", "mediameta", .cloudMediaMeta)

            'menu
            INIWrite(sProfilePathName, "menu", Nothing, Nothing)
            ' Keys are control names, so each control has at most one entry. The order follows the
            ' enumeration of dicActMenu.Values.
            For Each mnu As menu_structure In dicActMenu.Values()
                ' The admin login and user entries are never written, whatever their state.
                If (mnu.control_Name = "mnUAdminLogin" Or mnu.control_Name = "tsUser") = False Then
                    ' Entries whose checkboxState is 2 are not written. They are missing from the
                    ' section rather than stored with the value 2.
                    If mnu.checkboxState <> 2 Then
                        ' The checkbox state is stored as its number in text. For example, a state
                        ' of 1 is written as "1".
                        INIWrite(sProfilePathName, "menu", mnu.control_Name, mnu.checkboxState.ToString)
                    End If
                End If
            Next
            'END _______________________________________________
            'LOG & schließen
            '_______________________________________________________________
            If writeConfigProfile = False Then 'logging wird im RALMETEC gemacht
                ' The dialog uses the profile name as its title, and Message_Box_Str as its text.
                Windows.Forms.Message_Box(Message_Box_Str, MsgBoxStyle.Critical, sProfile, "", "", False)
            End If

            ' The snapshot is taken only after every write, including the import defaults applied
            ' above. Comparing against profile_last then sees the profile as unchanged until it is
            ' edited again. It is a Clone, so later edits to profile do not reach it through a
            ' shared reference.
            profile_last = CType(profile.Clone, profile_structure)
            ' The result variable was set True at the start and is not changed afterwards, so this
            ' path returns True.
            Return writeConfigProfile
        End With

    End Function


End Class
End Namespace
