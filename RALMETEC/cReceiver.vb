Imports System.IO
Imports System.Text.RegularExpressions
Imports RALMETEC.RalmetecV8
Imports Logging
Imports ErrorHandler2

''' <summary>
''' Reads scans into ralmetec.act_dtScans (from the scanner, a manual entry, the backup scan log,
''' an import file or a scanner event), reads the scanner's configuration into the web form and
''' syncs files with the scanner. One column per profile field (named by its Header) plus the
''' status column (CheckColumnImage) last. Log and progress go through the IViewRefresh.
''' </summary>
Public Class cReceiver

    Private _ViewRefresh As IViewRefresh

    Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(cReceiver))
    Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(cReceiver))
    Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()

    Public Const STATUS_COLUMN As String = "Status"

    Sub New(ByVal ViewRefresh As IViewRefresh)
        MyBase.New()
        _ViewRefresh = ViewRefresh
    End Sub

#Region "Records"

    ''' <summary>
    ''' Reads the records of the given source and appends them to ralmetec.act_dtScans. sStream is
    ''' the manual entry ("var={text/}..."), or the path of the backup log or import file. True
    ''' when at least one record was read.
    ''' </summary>
    Public Function ReceivingRecords(ByVal eMode As ReadModes, ByVal sPort As String, ByVal sStream As String, ByVal myScanner As Scanner) As Boolean
        Dim sArr(,) As String = Nothing
        Try
            Select Case eMode
                Case ReadModes.Scanner, ReadModes.ScannerEvent
                    sArr = read_FromScanner(eMode, sPort, myScanner)
                Case ReadModes.ManualEntry
                    sArr = read_FromManualEntry(sStream)
                Case ReadModes.FromBackupFile
                    sArr = Allg.get_2DArrayFromFile(sStream, "|"c)
                Case ReadModes.FromImportFile
                    sArr = read_FromImportFile(sStream)
            End Select
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_ScannerEmpfang1"), ex)
            exManager.handleException(translate.GetString("Err_ScannerEmpfang1"), translate.GetString("Err_ScannerEmpfang2"), translate.GetString("Err_ScannerEmpfang3"), ex)
            Return False
        End Try

        If sArr Is Nothing OrElse sArr.GetUpperBound(1) < 0 Then
            _ViewRefresh.SetLog(String.Format(translate.GetString("fMain_Log1"), 0))
            Return False
        End If

        ralmetec.act_arrScanRows = sArr
        add_Rows(sArr, eMode <> ReadModes.FromBackupFile)
        If profile.soScanLog AndAlso eMode <> ReadModes.FromBackupFile Then Allg.WriteScanLog(sArr)
        _ViewRefresh.SetLog(String.Format(translate.GetString("fMain_Log1"), sArr.GetUpperBound(1) + 1))
        Return True
    End Function

    ''' <summary>
    ''' Reads the driver's table (after ReadAll, or as the event left it) and resolves each field
    ''' of each row from it.
    ''' </summary>
    Private Function read_FromScanner(ByVal eMode As ReadModes, ByVal sPort As String, ByVal myScanner As Scanner) As String(,)
        Dim dtDevice As DataTable
        If myScanner Is Nothing Then Return Nothing
        Dim bClose As Boolean = eMode = ReadModes.Scanner AndAlso Not scDevice.bWithEvents
        If bClose Then
            If Not myScanner.connect_scanner(sPort, CInt(Val(scDevice.sPortBaud)), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, Not ralmetec.bPollingBetrieb) Then
                _ViewRefresh.SetLog(translate.GetString("Err_ScannerOpen"))
                Return Nothing
            End If
        End If
        ' The fields are resolved while the scanner is open: device variables (GetParam) read it.
        Try
            If eMode = ReadModes.Scanner Then
                ' The scanner's clock is set on each read when the profile asks for it.
                If scDevice.bWithClock AndAlso profile.soSetClock > 0 Then
                    myScanner.SetTime(If(profile.soSetClock = 2, Date.UtcNow, Date.Now))
                End If
                If Not myScanner.ReadAll() Then Return Nothing
            End If
            dtDevice = myScanner.pInhaltAll()
            If dtDevice Is Nothing OrElse dtDevice.Rows.Count = 0 Then Return Nothing

            Dim sArr(profile.FieldCount - 1, dtDevice.Rows.Count - 1) As String
            For r As Integer = 0 To dtDevice.Rows.Count - 1
                For i As Integer = 0 To profile.FieldCount - 1
                    sArr(i, r) = myScanner.get_ScannerVariable(fieldSource(i), dtDevice, r, i, r = 0 And i = 0)
                Next
            Next
            Return sArr
        Finally
            If bClose Then myScanner.close_scanner(scDevice.bWithEvents)
        End Try
    End Function

    ''' <summary>
    ''' frmManuallyBooking gives one "var={text/}" pair per shown field, in field order; the
    ''' fields it does not show keep their variable.
    ''' </summary>
    Private Function read_FromManualEntry(ByVal sStream As String) As String(,)
        If String.IsNullOrEmpty(sStream) Then Return Nothing
        Dim values As New List(Of String)
        For Each sPair As String In sStream.Split(New String() {"/}"}, StringSplitOptions.None)
            Dim iPos As Integer = sPair.IndexOf("={")
            If iPos >= 0 Then values.Add(sPair.Substring(iPos + 2))
        Next
        Dim sArr(profile.FieldCount - 1, 0) As String
        Dim iNext As Integer = 0
        For i As Integer = 0 To profile.FieldCount - 1
            If i < 16 AndAlso Val(Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Visible)) <> 0 AndAlso iNext < values.Count Then
                sArr(i, 0) = values(iNext)
                iNext += 1
            Else
                sArr(i, 0) = fieldSource(i)
            End If
        Next
        Return sArr
    End Function

    ''' <summary>
    ''' Reads the import file (profile.ImportTrenner separates the values; the first line names
    ''' the columns when get_isImportFileWithHeader says so) and resolves each field's
    ''' [import.N] / [import.name] variables from it.
    ''' </summary>
    Private Function read_FromImportFile(ByVal sFile As String) As String(,)
        Dim sSep As String = If(String.IsNullOrEmpty(profile.ImportTrenner), ";", profile.ImportTrenner)
        Dim lines As New List(Of String)
        For Each sLine As String In File.ReadAllLines(sFile, System.Text.Encoding.Default)
            If sLine.Trim <> "" Then lines.Add(sLine)
        Next
        If lines.Count = 0 Then Return Nothing

        Dim dtImport As New DataTable("Import")
        Dim bHeader As Boolean = Allg.get_isImportFileWithHeader(profile.ImportFields)
        Dim first() As String = lines(0).Split(New String() {sSep}, StringSplitOptions.None)
        For c As Integer = 0 To first.Length - 1
            Dim sName As String = If(bHeader, first(c).Trim.ToLower, (c + 1).ToString)
            If sName = "" OrElse dtImport.Columns.Contains(sName) Then sName = "col" & (c + 1).ToString
            dtImport.Columns.Add(sName, GetType(String))
        Next
        For l As Integer = If(bHeader, 1, 0) To lines.Count - 1
            Dim vals() As String = lines(l).Split(New String() {sSep}, StringSplitOptions.None)
            Dim dr As DataRow = dtImport.NewRow
            For c As Integer = 0 To Math.Min(vals.Length, dtImport.Columns.Count) - 1
                dr(c) = vals(c)
            Next
            dtImport.Rows.Add(dr)
        Next
        If dtImport.Rows.Count = 0 Then Return Nothing

        Dim sArr(profile.FieldCount - 1, dtImport.Rows.Count - 1) As String
        For r As Integer = 0 To dtImport.Rows.Count - 1
            For i As Integer = 0 To profile.FieldCount - 1
                sArr(i, r) = Allg.get_DateiImportVariable(fieldSource(i), dtImport, r, i)
            Next
        Next
        Return sArr
    End Function

    ''' <summary>The field's source expression (slot Variable).</summary>
    Private Function fieldSource(ByVal i As Integer) As String
        Return Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Variable)
    End Function

    ''' <summary>
    ''' Turns the raw values sArr(field, row) into rows of act_dtScans: general variables,
    ''' lookups, extraction and formatting of each field, then the field checks that set the
    ''' status column. bProcess is False for the backup log, whose values are already final.
    ''' With grouping on (profile.bGroup), a row whose grouping fields (FeldProperty.Group) all equal
    ''' those of a row taken in before it in this pass is merged into that row: each summing field
    ''' (FeldProperty.Summarise) holds the sum, formatted with the field's own format, and the
    ''' other fields keep the first row's value.
    ''' </summary>
    Private Sub add_Rows(ByVal sArr(,) As String, ByVal bProcess As Boolean)
        Dim iFields As Integer = profile.FieldCount
        Dim dt As DataTable = ralmetec.act_dtScans
        If dt Is Nothing OrElse dt.Columns.Count <> iFields + 1 Then
            dt = New DataTable("Scans")
            For i As Integer = 0 To iFields - 1
                Dim sHeader As String = Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Header)
                If sHeader = "" OrElse dt.Columns.Contains(sHeader) Then sHeader = "Field" & (i + 1).ToString
                dt.Columns.Add(sHeader, GetType(String))
            Next
            dt.Columns.Add(STATUS_COLUMN, GetType(String))
            ralmetec.act_dtScans = dt
        End If

        Dim iRows As Integer = sArr.GetUpperBound(1) + 1
        Dim DbCon As DBConnection = Nothing
        If bProcess AndAlso profile.lkEnabled AndAlso hasLookup(sArr) Then DbCon = Allg.init_LookupDB()

        _ViewRefresh.pBar_MaxValue = iRows
        _ViewRefresh.pBar_ActValue = 0
        _ViewRefresh.pBar_Visible = True
        Dim groups As New Dictionary(Of String, DataRow)
        Dim sums As New Dictionary(Of String, Double())
        Dim sRaw(iFields - 1) As String
        Try
            For r As Integer = 0 To iRows - 1
                Dim sKey As String = Nothing
                If bProcess Then
                    For i As Integer = 0 To iFields - 1
                        sArr(i, r) = Allg.replace_Variable(dt, If(sArr(i, r), ""), -1)
                    Next
                    Dim bQuery As Boolean = True
                    For i As Integer = 0 To iFields - 1
                        If DbCon IsNot Nothing AndAlso sArr(i, r).IndexOf("[lookup.") <> -1 Then
                            ' One query per row serves every lookup variable of the row.
                            sArr(i, r) = Allg.get_LookupVariable(DbCon, sArr(i, r), sArr, r, bQuery)
                            bQuery = False
                        End If
                    Next
                    For i As Integer = 0 To iFields - 1
                        sRaw(i) = Allg.ExtractField(sArr(i, r), i, r)
                        sArr(i, r) = Allg.get_ValueFormated(i, sRaw(i))
                    Next
                    If profile.bGroup Then
                        sKey = ""
                        For i As Integer = 0 To iFields - 1
                            If Val(Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Group)) <> 0 Then sKey &= sArr(i, r) & vbNullChar
                        Next
                        If groups.ContainsKey(sKey) Then
                            add_Sums(groups(sKey), sums(sKey), sRaw)
                            _ViewRefresh.pBar_ActValue = r + 1
                            Continue For
                        End If
                    End If
                End If
                Dim dr As DataRow = dt.NewRow
                For i As Integer = 0 To iFields - 1
                    dr(i) = If(i <= sArr.GetUpperBound(0), sArr(i, r), "")
                Next
                dr(iFields) = check_Row(dr, iFields, bProcess).GetHashCode().ToString
                dt.Rows.Add(dr)
                If sKey IsNot Nothing Then
                    groups.Add(sKey, dr)
                    sums.Add(sKey, sRaw.Select(Function(v) to_Number(v)).ToArray())
                End If
                _ViewRefresh.pBar_ActValue = r + 1
            Next
        Finally
            If DbCon IsNot Nothing Then DbCon.closeConn()
            _ViewRefresh.pBar_Visible = False
        End Try
    End Sub

    ''' <summary>Adds the summing fields of sRaw to the group's sums and shows them in its row.</summary>
    Private Sub add_Sums(ByVal dr As DataRow, ByVal dSums() As Double, ByVal sRaw() As String)
        For i As Integer = 0 To sRaw.Length - 1
            If Val(Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Summarise)) = 0 Then Continue For
            dSums(i) += to_Number(sRaw(i))
            dr(i) = Allg.get_ValueFormated(i, dSums(i).ToString())
        Next
    End Sub

    ''' <summary>A value as the user's culture writes numbers; 0 when it is none.</summary>
    Private Shared Function to_Number(ByVal sValue As String) As Double
        Dim d As Double
        Double.TryParse(sValue, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d)
        Return d
    End Function

    Private Function hasLookup(ByVal sArr(,) As String) As Boolean
        For Each s As String In sArr
            If s IsNot Nothing AndAlso s.IndexOf("[lookup.") <> -1 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs the pattern check of each field that has one (slots Check to CheckNotOkSend): on a
    ''' match or a miss the configured column gets its value and the message is shown. A miss
    ''' keeps the row back (not to be sent) unless CheckNotOkSend ("send anyway") is set, in which
    ''' case it is sent marked as erroneous.
    ''' </summary>
    Private Function check_Row(ByVal dr As DataRow, ByVal iFields As Integer, ByVal bShowMessages As Boolean) As CheckColumnImage
        Dim eStatus As CheckColumnImage = CheckColumnImage.RowIsNew
        For i As Integer = 0 To iFields - 1
            Dim fps As String() = profile.FieldPropertyString
            If Val(Allg.get_FieldProperty(fps, i, FeldProperty.Check)) = 0 Then Continue For
            Dim sPattern As String = Allg.demaskPipe(Allg.get_FieldProperty(fps, i, FeldProperty.CheckRegEx))
            Dim bOk As Boolean = Regex.IsMatch(dr(i).ToString, sPattern)
            Dim pMsg, pMsgTxt, pCol, pColName, pColValue As FeldProperty
            If bOk Then
                pMsg = FeldProperty.CheckOkMsg : pMsgTxt = FeldProperty.CheckOkMsgTxt
                pCol = FeldProperty.CheckOkCol : pColName = FeldProperty.CheckOkColName : pColValue = FeldProperty.CheckOkColValue
            Else
                pMsg = FeldProperty.CheckNotOkMsg : pMsgTxt = FeldProperty.CheckNotOkMsgTxt
                pCol = FeldProperty.CheckNotOkCol : pColName = FeldProperty.CheckNotOkColName : pColValue = FeldProperty.CheckNotOkColValue
                If eStatus <> CheckColumnImage.RowWithErrornotSent Then eStatus = CheckColumnImage.RowWithError
                If Val(Allg.get_FieldProperty(fps, i, FeldProperty.CheckNotOkSend)) = 0 Then eStatus = CheckColumnImage.RowWithErrornotSent
            End If
            If Val(Allg.get_FieldProperty(fps, i, pCol)) <> 0 Then
                ' The column is named as a variable, "[col.Header]".
                Dim sCol As String = Allg.get_FieldProperty(fps, i, pColName).Replace("[col.", "").Replace("]", "").Trim
                If dr.Table.Columns.Contains(sCol) AndAlso dr.Table.Columns.IndexOf(sCol) < iFields Then
                    dr(sCol) = Allg.get_FieldProperty(fps, i, pColValue)
                End If
            End If
            If bShowMessages AndAlso Val(Allg.get_FieldProperty(fps, i, pMsg)) <> 0 Then
                Allg.doAction_AfterFieldCheck(bOk, Allg.get_FieldProperty(fps, i, pMsgTxt), profile.nbActionAutoClose)
            End If
        Next
        Return eStatus
    End Function

#End Region

#Region "Scanner configuration"

    ''' <summary>
    ''' Reads the scanner's parameters into the configuration form shown in wb, the reverse of
    ''' cSender.Device_sendCfg: each field named like "P12" gets GetParam(12); checkboxes carry
    ''' "unchecked,checked" values in VALUE. sProfile is the profile whose form is shown.
    ''' </summary>
    Public Function receivceCfg(ByVal sProfile As String, ByVal wb As WebBrowser, ByVal myScanner As Scanner) As Boolean
        Dim bret As Boolean = True
        If wb.Document Is Nothing OrElse wb.Document.GetElementsByTagName("form").Count = 0 Then
            Allg.show_HandledError(translate.GetString("Err_ScannerCfg1"), String.Format(translate.GetString("Err_ScannerCfg2"), vbNewLine))
            Return False
        End If
        Dim hg As New Allg.HourGlass
        Try
            If Not scDevice.bWithEvents Then
                bret = myScanner.connect_scanner(scDevice.sPort, CInt(Val(scDevice.sPortBaud)), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
            End If
            If bret Then
                Dim doc As HtmlDocument = wb.Document.GetElementsByTagName("form")(0).Document
                For Each sTag As String In New String() {"input", "select", "textarea"}
                    For Each elem As HtmlElement In doc.GetElementsByTagName(sTag)
                        Dim sParam As String = elem.GetAttribute("name")
                        If sParam.Length < 2 OrElse sParam.StartsWith("X") OrElse sParam.StartsWith("_") OrElse Not IsNumeric(sParam.Substring(1)) Then Continue For
                        hg.Enabled = True
                        _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                        Dim sValue As String = myScanner.GetParam(CInt(sParam.Substring(1)))
                        If sTag = "input" AndAlso elem.GetAttribute("type") = "checkbox" Then
                            Dim v() As String = elem.GetAttribute("VALUE").Split(","c)
                            elem.SetAttribute("CHECKED", If(v.Length > 1 AndAlso sValue = v(1), "true", ""))
                        ElseIf sTag <> "input" OrElse elem.GetAttribute("type") = "text" Then
                            elem.SetAttribute("value", sValue)
                        End If
                    Next
                Next
                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions6"))
            End If
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
            exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
            bret = False
        Finally
            If Not scDevice.bWithEvents Then myScanner.close_scanner(scDevice.bWithEvents)
            hg.Enabled = False
        End Try
        Return bret
    End Function

#End Region

#Region "Sync"

    ''' <summary>
    ''' The file sync of uc_Sync_Files: up to three PC files (wildcards allowed) go to a folder of
    ''' the scanner, up to three scanner files come to a PC folder (each with its delete flag),
    ''' then the profile's batch text runs.
    ''' </summary>
    Public Function Sync_Files(ByVal sPort As String, ByVal myScanner As Scanner) As Boolean
        Dim bret As Boolean = True
        Dim hg As New Allg.HourGlass
        Try
            If Not scDevice.bWithEvents Then
                bret = myScanner.connect_scanner(sPort, CInt(Val(scDevice.sPortBaud)), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
            End If
            If bret Then
                With profile
                    Dim toCe() As String = {.syncToCe1, .syncToCe2, .syncToCe3}
                    Dim toCePath() As String = {.syncToCePath1, .syncToCePath2, .syncToCePath3}
                    Dim ceDel() As Boolean = {.syncCeDel1, .syncCeDel2, .syncCeDel3}
                    Dim toPc() As String = {.syncToPC1, .syncToPC2, .syncToPC3}
                    Dim toPcPath() As String = {.syncToPcPath1, .syncToPcPath2, .syncToPcPath3}
                    Dim pcDel() As Boolean = {.syncPcDel1, .syncPcDel2, .syncPcDel3}
                    For i As Integer = 0 To 2
                        If Not String.IsNullOrEmpty(toCe(i)) Then
                            Dim sSource As String = Allg.replace_Variable(ralmetec.act_dtScans, toCe(i), 0)
                            Dim sDir As String = Path.GetDirectoryName(sSource)
                            Dim sDest As String = Allg.replace_Variable(ralmetec.act_dtScans, toCePath(i), 0)
                            If Not sDest.EndsWith("\") Then sDest &= "\"
                            For Each sFile As String In Directory.GetFiles(sDir, Path.GetFileName(sSource))
                                _ViewRefresh.SetLog("Sync > " & sFile)
                                If Not myScanner.SendFile(sFile, sDest, ceDel(i)) Then bret = False
                            Next
                        End If
                        If Not String.IsNullOrEmpty(toPc(i)) AndAlso scDevice.bWithReceiveFile Then
                            Dim sDest As String = Allg.replace_Variable(ralmetec.act_dtScans, toPcPath(i), 0)
                            If Not Directory.Exists(sDest) Then Directory.CreateDirectory(sDest)
                            _ViewRefresh.SetLog("Sync < " & toPc(i))
                            If Not myScanner.GetFile(toPc(i), sDest, pcDel(i)) Then bret = False
                        End If
                    Next
                    If .syncBatch <> "" Then
                        Dim sBatch As String = ralmetec.sPathMyDoc & "\tmp\sync_batch.bat"
                        If Not Directory.Exists(Path.GetDirectoryName(sBatch)) Then Directory.CreateDirectory(Path.GetDirectoryName(sBatch))
                        File.WriteAllText(sBatch, Allg.replace_Variable(ralmetec.act_dtScans, .syncBatch, 0), System.Text.Encoding.Default)
                        IWR_ALLG_WIN.IWR_WIN.IO.ExecShell(sBatch, "", ProcessWindowStyle.Normal)
                    End If
                End With
            End If
            If Not bret Then _ViewRefresh.SetLog(translate.GetString("Err_Sync1"))
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_Sync1"), ex)
            exManager.handleException(translate.GetString("Err_Sync1"), translate.GetString("Err_Sync2"), translate.GetString("Err_Sync3"), ex)
            bret = False
        Finally
            If Not scDevice.bWithEvents Then myScanner.close_scanner(scDevice.bWithEvents)
            hg.Enabled = False
        End Try
        Return bret
    End Function

#End Region

End Class
