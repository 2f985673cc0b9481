' Sends scanner settings to a Scanner and pushes tables of scanned rows to every output a profile
' enables. The device methods read parameter numbers and values from an INI section or from the
' input, select and textarea elements of a page in a WebBrowser, and write them with SetParam or
' SetMultParam. They open the scanner connection around that work unless scDevice.bWithEvents is
' set. Main_DataSend splits the rows across up to five condition profiles and hands each part to
' send_toDatenziele, which runs the targets in a fixed order and stops at the first failure. The
' targets share state: the last column of every table holds a row status mark, printDt carries the
' printed table to the page handler, and ralmetec.sLastPath and sLastFile, filled by the file
' target, feed the FTP and mail targets.
Imports combit.ListLabel23
Imports System.Data.SqlClient
Imports System.IO
Imports RALMETEC.RalmetecV8.Allg
Imports System.Web
Imports System.Net
Imports Logging
Imports ErrorHandler2

''' <summary>
''' Keeps no scan data between calls apart from printDt and the database objects. Every send method
''' gets its profile and table as arguments, and progress goes out through _ViewRefresh.
''' </summary>
Public Class cSender

    ''' <summary>
    ''' Receives log lines, progress bar values and row icons. It is set only by the constructor,
    ''' and nearly every method calls it, so it must not be Nothing.
    ''' </summary>
    Private _ViewRefresh As IViewRefresh
    ''' <summary>
    ''' The reporting component used by send_toPrinter. A caller must assign it through pLL before
    ''' any profile with PrintEnabled is sent.
    ''' </summary>
    Private LL As ListLabel
    Private _winHandle As IntPtr

    ''' <summary>
    ''' Created anew on each send_toDB call that has rows. These are kept as fields, so after a send
    ''' they still hold that call's connection settings.
    ''' </summary>
    Private dbCon As DBConnection
    Private conParam As ConParams
    ''' <summary>
    ''' The table given to the latest send_toPrinter call, assigned even when it is Nothing.
    ''' LL_AutoDefineNewPage reads it to publish the values of the first row.
    ''' </summary>
    Private printDt As DataTable

    ''' <summary>
    ''' Shared by every instance and set up when the type is first used. The logger writes debug and
    ''' error lines, and the exception manager shows handled errors to the user.
    ''' </summary>
    Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(cReceiver))
    Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(cReceiver))
    Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()

    ''' <summary>
    ''' Gives read and write access to the same ListLabel object that send_toPrinter and
    ''' LL_AutoDefineNewPage use.
    ''' </summary>
    Public Property pLL As ListLabel
        Get
            pLL = LL
        End Get
        Set(value As ListLabel)
            LL = value
        End Set
    End Property

    Public Property pWinHandle As IntPtr
        Get
            pWinHandle = _winHandle
        End Get
        Set(ByVal value As IntPtr)
            _winHandle = value
        End Set
    End Property

    ''' <summary>
    ''' Only the view is taken here. LL and the window handle are set later through their
    ''' properties.
    ''' </summary>
    Sub New(ByVal ViewRefresh As IViewRefresh)
        MyBase.New()

        _ViewRefresh = ViewRefresh
    End Sub

#Region "Device"
    ''' <summary>
    ''' Reads every key of the SCANNER_CFG section and writes it to the scanner. The first character
    ''' of the key name is dropped and the rest is parsed as the parameter number. A value of "True"
    ''' is sent as 1, "False" as 0, and any other value is sent as text. For example, a key "A12"
    ''' with value True becomes SetParam(12, 1). The return value reflects only the last SetParam.
    ''' </summary>
    Public Function Device_sendCfgFromFile(ByVal sIni As String, myScanner As Scanner) As Boolean

        Dim bret As Boolean = True
        Dim wb As New HourGlass

        _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions4"))
        ' In event mode the scanner is not connected or closed here, and the connection that
        ' already exists is used.
        If scDevice.bWithEvents = False Then
            bret = myScanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
        End If
        If bret = True Then

            'hat die INI schon den Pfad?
            If IO.Path.GetFileName(sIni) = sIni Then
                'evt. nur den Namen übergeben?
                sIni = ralmetec.sPathProfile & sIni & ".ini"
            End If
            ' If sIni was a bare name such as "x", it has by now become sPathProfile & "x.ini".
            ' INIRead without a key returns the key names separated by null characters, so
            ' splitting on NullChar gives one entry per key and can leave an empty entry at the
            ' end.
            Dim sArt() As String = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "SCANNER_CFG").Split(ControlChars.NullChar)
            For Each sParam As String In sArt
                Dim val As String
                val = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "SCANNER_CFG", sParam, "")
                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                ' A key whose name does not parse as a number, or whose send throws, is skipped
                ' and the loop goes on with the next key, with no message and no log.
                Try
                    ' Skips the empty entry left by the trailing null separator.
                    If sParam <> String.Empty Then
                        If val = "True" Then
                            bret = myScanner.SetParam(CInt(sParam.Substring(1)), 1)
                        ElseIf val = "False" Then
                            bret = myScanner.SetParam(CInt(sParam.Substring(1)), 0)
                        Else
                            bret = myScanner.SetParam(CInt(sParam.Substring(1)), val)
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
            ' The scanner is closed only when this method opened it, which is the same bWithEvents
            ' test as above.
            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions6"))
            If scDevice.bWithEvents = False Then
                myScanner.close_scanner(scDevice.bWithEvents)
            End If
            wb.Enabled = False
        Else
            ' Shown when the connection could not be opened. The method still returns True in this
            ' branch.
            show_HandledError(translate.GetString("Err_ScannerCfg1"), String.Format(translate.GetString("Err_ScannerCfg2"), vbNewLine))
            bret = True
        End If

        Return bret

    End Function

    ''' <summary>
    ''' Methode setzt die Paramter des Scanners aus der IniDatei durch Evaluation des HTML-Kofigurationsfiles
    ''' </summary>
    ''' <param name="sIni"></param>
    ''' <param name="wb"></param>
    ''' <returns>SAtus des Senden</returns>
    ''' <remarks></remarks>
    Public Function Device_sendCfg(ByVal sIni As String, ByVal wb As WebBrowser, myScanner As Scanner) As Boolean

        ' Takes the parameters from the loaded form instead of an INI file. It sends inputs first,
        ' then selects, then textareas. Each kind of element is sent only if every earlier kind
        ' finished with bret True. The sIni argument is not read.
        Dim bret As Boolean = True
        Dim e As HtmlElement
        Dim elem As HtmlElement
        Dim sParam As String
        Dim val As String

        ' Needs a loaded document with at least one form. Otherwise the error is shown and the
        ' method returns True without connecting.
        If Not wb.Document Is Nothing AndAlso wb.Document.GetElementsByTagName("form").Count > 0 Then

            Dim wbb As New HourGlass

            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions4"))
            If scDevice.bWithEvents = False Then
                bret = myScanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
            End If
            If bret Then
                ' e.Document is the page that holds the form, so the lookups below visit the
                ' matching elements of the whole page.
                e = wb.Document.GetElementsByTagName("form")(0)
                For Each elem In e.Document.GetElementsByTagName("input")
                    ' The hourglass is switched back on for each element, because the Catch below
                    ' switches it off before leaving the loop.
                    wbb.Enabled = True
                    sParam = elem.GetAttribute("name")
                    Try
                        Dim sparType As String = elem.GetAttribute("type")
                        ' Names starting with "X" are skipped in all three loops, and names
                        ' starting with "_" only here. The remaining names must be a one-character
                        ' prefix followed by a number, as in "A12", or CInt throws and the Catch
                        ' ends the loop.
                        If Not sParam.StartsWith("X") And Not sParam.StartsWith("_") Then
                            'al Checkbox
                            If sparType = "checkbox" Then
                                ' A checkbox VALUE holds two comma-separated values, unchecked
                                ' first and checked second. With VALUE "0,1" a checked box sends
                                ' "1" and an unchecked one sends "0". A VALUE without a comma
                                ' makes v(1) throw when the box is checked.
                                Dim checked As String = elem.GetAttribute("CHECKED")
                                Dim v() As String = elem.GetAttribute("VALUE").Split(",")
                                If checked.ToLower = "true" Then
                                    checked = v(1) 'TRUE ist immer CHECKED=VALUE
                                Else
                                    checked = v(0)
                                End If
                                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                                bret = myScanner.SetParam(CInt(sParam.Substring(1)), checked)
                            ElseIf sparType = "text" Then
                                val = elem.GetAttribute("value")
                                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                                bret = myScanner.SetParam(CInt(sParam.Substring(1)), val)
                            End If
                        End If
                    Catch ex As Exception
                        ' The first exception logs, shows the error, sets bret False and leaves
                        ' the loop, and that also skips the select and textarea loops. A SetParam
                        ' that returns False does not stop the loop, because the next element
                        ' overwrites bret.
                        wbb.Enabled = False
                        errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                        exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                        bret = False
                        Exit For
                    End Try
                Next

                If bret Then
                    For Each elem In e.Document.GetElementsByTagName("select")
                        wbb.Enabled = True
                        sParam = elem.GetAttribute("name")
                        Try
                            val = elem.GetAttribute("value")
                            If Not sParam.StartsWith("X") Then
                                ' A select whose current value is empty is not sent. Textareas
                                ' below are sent even when empty.
                                If val <> "" Then
                                    _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                                    bret = myScanner.SetParam(CInt(sParam.Substring(1)), val)
                                End If
                            End If
                        Catch ex As Exception
                            wbb.Enabled = False
                            errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                            exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                            bret = False
                            Exit For
                        End Try
                    Next
                End If

                If bret Then
                    For Each elem In e.Document.GetElementsByTagName("textarea")
                        wbb.Enabled = True
                        sParam = elem.GetAttribute("name")
                        Try
                            If Not sParam.StartsWith("X") Then
                                val = elem.GetAttribute("value")
                                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                                bret = myScanner.SetParam(CInt(sParam.Substring(1)), val)
                            End If
                        Catch ex As Exception
                            wbb.Enabled = False
                            errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                            exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                            bret = False
                            Exit For
                        End Try
                    Next

                End If
            End If
            ' The scanner is closed whether or not the sends succeeded, but only when this method
            ' opened it.
            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions6"))
            If scDevice.bWithEvents = False Then
                myScanner.close_scanner(scDevice.bWithEvents)
            End If
            wbb.Enabled = False
        Else
            ' Without a form the method shows the error and returns True, as
            ' Device_sendCfgFromFile does.
            show_HandledError(translate.GetString("Err_ScannerCfg1"), String.Format(translate.GetString("Err_ScannerCfg2"), vbNewLine))
            bret = True
        End If

        Return bret

    End Function


    ''' <summary>
    ''' Gathers all form values into one dictionary keyed by parameter number, and only then
    ''' connects and sends them with a single SetMultParam. A checkbox gives "1" or "0" here, not a
    ''' part of its VALUE. A failing element is logged and shown, and the loops go on. sIni is not
    ''' read.
    ''' </summary>
    Public Function Device_sendCfg_MultiParam(ByVal sIni As String, ByVal wb As WebBrowser, myScanner As Scanner) As Boolean

        Dim e As HtmlElement
        Dim elem As HtmlElement
        Dim sParam As String
        Dim val As String
        ' Stays False until one of the branches below assigns it.
        Dim bret As Boolean

        If Not wb.Document Is Nothing AndAlso wb.Document.GetElementsByTagName("form").Count > 0 Then

            Dim wbb As New HourGlass
            ' Two names with the same number, such as "A5" and "B5", make the second Add throw
            ' ArgumentException. The Catch then reports it and the first value is kept.
            Dim HASH_params As New Dictionary(Of Integer, String)

            e = wb.Document.GetElementsByTagName("form")(0)

            For Each elem In e.Document.GetElementsByTagName("input")
                wbb.Enabled = True
                sParam = elem.GetAttribute("name")
                Try
                    Dim sparType As String = elem.GetAttribute("type")
                    If Not sParam.StartsWith("X") And Not sParam.StartsWith("_") Then
                        'al Checkbox
                        If sparType = "checkbox" Then
                            Dim checked As String = elem.GetAttribute("CHECKED")
                            If checked.ToLower = "true" Then
                                checked = "1" 'TRUE ist immer CHECKED=VALUE
                            Else
                                checked = "0"
                            End If
                            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                            HASH_params.Add(CInt(sParam.Substring(1)), checked)
                        ElseIf sparType = "text" Then
                            val = elem.GetAttribute("value")
                            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                            HASH_params.Add(CInt(sParam.Substring(1)), val)
                        End If
                    End If
                Catch ex As Exception
                    wbb.Enabled = False
                    errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                    exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                End Try
            Next

            For Each elem In e.Document.GetElementsByTagName("select")
                wbb.Enabled = True
                sParam = elem.GetAttribute("name")
                Try
                    val = elem.GetAttribute("value")
                    If Not sParam.StartsWith("X") Then
                        If val <> "" Then
                            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                            HASH_params.Add(CInt(sParam.Substring(1)), val)
                        End If
                    End If
                Catch ex As Exception
                    wbb.Enabled = False
                    errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                    exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                End Try
            Next

            For Each elem In e.Document.GetElementsByTagName("textarea")
                wbb.Enabled = True
                sParam = elem.GetAttribute("name")
                Try
                    If Not sParam.StartsWith("X") Then
                        val = elem.GetAttribute("value")
                        _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5") & sParam)
                        HASH_params.Add(CInt(sParam.Substring(1)), val)
                    End If
                Catch ex As Exception
                    wbb.Enabled = False
                    errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                    exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
                End Try
            Next

            ' The connection is opened only after the page has been read, so reading the form
            ' needs no scanner. In event mode bret is set to True and the existing connection is
            ' used.
            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions4"))
            If scDevice.bWithEvents = False Then
                bret = myScanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
            Else
                bret = True
            End If
            If bret Then
                _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions5"))
                ' Sends the whole dictionary at once. It is sent even when the dictionary is
                ' empty, as long as the connection succeeded.
                bret = myScanner.SetMultParam(HASH_params)
            End If

            _ViewRefresh.SetLog(translate.GetString("RALMETECFunctions6"))
            If scDevice.bWithEvents = False Then
                myScanner.close_scanner(scDevice.bWithEvents)
            End If
            wbb.Enabled = False
        Else
            ' With no loaded form the dictionary is never built and the method returns True.
            show_HandledError(translate.GetString("Err_ScannerCfg1"), String.Format(translate.GetString("Err_ScannerCfg2"), vbNewLine))
            bret = True
        End If

        Return bret

    End Function

    ''' <summary>
    ''' Runs one command on the scanner. "1007" sends parameter 1007 with value "0". "1001" opens a
    ''' date dialog. "9999" sends sParam with sValue, so sParam must parse as a number. Any other
    ''' code sends nothing, yet bRet stays True and the success line is logged. An empty sBefehl
    ''' does nothing.
    ''' </summary>
    Public Function Device_SetOneParam(ByVal sBefehl As String, ByVal sParam As String, ByVal sValue As String, myScanner As Scanner) As Boolean

        If sBefehl <> "" Then
            Try
                Dim bRet As Boolean = True
                If scDevice.bWithEvents = False Then
                    bRet = myScanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
                End If
                If bRet Then
                    Select Case sBefehl
                        Case "1007" 'Scanneron
                            bRet = myScanner.SetParam(CInt(sBefehl), "0")
                        Case "1001"
                            Dim Date_set As New uc_set_Date(myScanner)
                            Dim frm As New frmContainerSmall
                            ' The dialog raises Ev_DateSet, and Device_Date_Set then writes the
                            ' chosen time to the scanner passed with the event.
                            AddHandler Date_set.Ev_DateSet, AddressOf Device_Date_Set
                            frm.pnBody.Controls.Add(Date_set)
                            frm.Width = Date_set.Width
                            frm.Height = Date_set.Height
                            ' The dialog is modal, so the scanner stays connected until the user
                            ' closes it. The close below runs only after that.
                            frm.ShowDialog()
                        Case "9999"
                            bRet = myScanner.SetParam(CInt(sParam), sValue)
                    End Select
                End If
                If bRet Then
                    _ViewRefresh.SetLog(translate.GetString("fMain_ScAction"))
                Else
                    _ViewRefresh.SetLog(translate.GetString("Err_ScannerCommu"))
                End If
            Catch ex As Exception
                errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
                exManager.handleException(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerParam"), translate.GetString("Err_ScannerCheckCommu"), ex)
            End Try

            ' Placed outside the Try, so a connection opened here is closed even after an
            ' exception.
            If scDevice.bWithEvents = False Then
                myScanner.close_scanner(scDevice.bWithEvents)
            End If
        End If

    End Function

#End Region


#Region "Main Datasend"
    ''' <summary>
    ''' Sends a scan table either as a whole to _Profile or split by conditions. With bConditions
    ''' set, five passes each take the condition profile number iNext. In each pass, rows whose cell
    ''' matches that condition move to that profile, and the rest carry on to the next pass. Rows
    ''' that no condition takes go to the global profile, not to _Profile. The result is False if
    ''' any send failed.
    ''' </summary>
    Public Function Main_DataSend(ByVal Dt As DataTable, ByVal _Profile As profile_structure, ByVal webAddOn As AddOn) As Boolean
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_datasend")

        Dim bret As Boolean = True
        Dim Dt2 As New DataTable("Scans")
        Dim DtUse As New DataTable("Scans")
        Dim DtDelete As New DataTable("Scans")

        ' A Nothing table counts as success and sends nothing.
        If Dt Is Nothing Then Return True

        If Not _Profile.bConditions Then
            _ViewRefresh.SetLog(translate.GetString("fMain_Log6"))
            bret = send_toDatenziele(_Profile, Dt, Dt.Rows.Count, webAddOn)
        Else
            ' DtUse holds the rows that no condition has taken yet. It shrinks with each pass.
            DtUse = copy_Datatable(Dt)

            ' Both tables get every column of Dt as String. ImportRow matches values by column
            ' name, so the values are kept.
            For i As Integer = 0 To Dt.Columns.Count - 1
                Dt2.Columns.Add(Dt.Columns(i).ColumnName, GetType(String))
                DtDelete.Columns.Add(Dt.Columns(i).ColumnName, GetType(String))
            Next
            Dim iNext As Integer = 1
            Do
                Dim bFound As Boolean = False
                ' Cleared at the start of each pass, so a row is sent once, to the first condition
                ' that matches it.
                Dt2.Rows.Clear()
                DtDelete.Rows.Clear()
                ' Choose is 1-based, so iNext from 1 to 5 picks Condition1 to Condition5 and
                ' profile_Condition1 to profile_Condition5. Condit is the position of this
                ' condition inside each field property string.
                Dim Condit As Integer = CInt(Choose(iNext, FeldProperty.Condition1, FeldProperty.Condition2, FeldProperty.Condition3, FeldProperty.Condition4, FeldProperty.Condition5))
                Dim profileNext As profile_structure = CType(Choose(iNext, profile_Condition1, profile_Condition2, profile_Condition3, profile_Condition4, profile_Condition5), profile_structure)

                ' Once DtUse has no rows left, the remaining passes do nothing.
                If Not IsDBNull(profileNext) AndAlso Not DtUse Is Nothing AndAlso DtUse.Rows.Count > 0 Then
                    'für alle sätze mit Bedingung in DS tabelle
                    For i As Integer = 0 To DtUse.Rows.Count - 1
                        bFound = False
                        'setze die nextporfile
                        For ii As Integer = 0 To DtUse.Columns.Count - 1
                            If _Profile.FieldPropertyString(ii) <> "" Then
                                ' The field property at index ii belongs to column ii of the
                                ' table. Each non-empty entry must have at least Condit+1 parts
                                ' separated by "|". For example, if part Condit is "ABC=x", the
                                ' text before "=", which is "ABC", is compared with the cell. A
                                ' part of just "=" means no condition for that field.
                                Dim bedingung As String = _Profile.FieldPropertyString(ii).Split("|")(Condit)
                                'für alle gelesenen Felder müssen die Bedingungen in folgende Tabelle
                                If bedingung <> "=" Then
                                    'für alle DEFINITIONEN der einzelnen Felder -> for i = 0 ....
                                    If bedingung.Split("=")(0) = DtUse.Rows(i).Item(ii).ToString Then
                                        ' The first matching column is enough. The row is not
                                        ' checked against the later columns.
                                        bFound = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        If bFound Then
                            DtDelete.ImportRow(DtUse.Rows(i))
                        Else
                            Dt2.ImportRow(DtUse.Rows(i))
                        End If
                    Next

                    If DtDelete.Rows.Count > 0 Then
                        _ViewRefresh.SetLog(String.Format(translate.GetString("fMain_Log7"), profileNext.sProfileName))
                        ' The And keeps an earlier failure, and because VB's And does not
                        ' short-circuit, the send always runs. The row count of the whole input
                        ' table is passed, not the count of this part.
                        bret = send_toDatenziele(profileNext, DtDelete, Dt.Rows.Count, webAddOn) And bret
                    End If
                    ' The rows that did not match become the input of the next condition pass.
                    DtUse = copy_Datatable(Dt2)
                End If
                iNext += 1
            Loop Until iNext > 5
            'die restlichen Sätze in Standard weitergeben ( ohne bedingung) 
            If Not DtUse Is Nothing Then
                If DtUse.Rows.Count > 0 Then
                    _ViewRefresh.SetLog(translate.GetString("fMain_Log8"))
                    ' Rows that matched none of the five conditions go to the global profile.
                    bret = send_toDatenziele(profile, DtUse, Dt.Rows.Count, webAddOn) And bret
                End If
            End If
            ' Each send above showed only its own copies of the rows: the list shows all rows again.
            getSentTable(Dt, If(bret, CheckColumnImage.RowWasSent, CheckColumnImage.RowWithError))
            ' Refreshes the icons on the original table, because the sends above marked only their
            ' own copies.
            _ViewRefresh.SetRowIcons(Dt)
        End If
        _ViewRefresh.SetLog(translate.GetString("fMain_Log9"))
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_datasend END")

        ' Runs after both branches. In the plain branch the icons were already set inside
        ' send_toDatenziele.
        Return CBool(bret)
    End Function
    ''' <summary>
    ''' Sends one table to every enabled target of actProfile. It first makes sure the required app
    ''' variables are filled and resolves the ones that hold placeholders. It marks the rows as
    ''' sent, then runs printer, file, database, Excel, keyboard, mail, FTP, web and cloud in that
    ''' order. After the first target that fails, the rest are skipped.
    ''' </summary>
    Private Function send_toDatenziele(ByVal actProfile As profile_structure, ByVal actDt As DataTable, ByVal iCount As Integer, ByVal webAddOn As AddOn) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()

        Dim bret As Boolean = True

        If actDt Is Nothing Then Return True

        ' And binds tighter than Or, so each appMust flag is tested together with its own appVar.
        ' A single required but empty variable is enough to open the entry dialog.
        If actProfile.appMust1 And ralmetec.appVar1 = String.Empty Or
                  actProfile.appMust2 And ralmetec.appVar2 = String.Empty Or
                  actProfile.appMust3 And ralmetec.appVar3 = String.Empty Or
                  actProfile.appMust4 And ralmetec.appVar4 = String.Empty Or
                  actProfile.appMust5 And ralmetec.appVar5 = String.Empty Or
                  actProfile.appMust6 And ralmetec.appVar6 = String.Empty Or
                  actProfile.appMust7 And ralmetec.appVar7 = String.Empty Or
                  actProfile.appMust8 And ralmetec.appVar8 = String.Empty Or
                  actProfile.appMust9 And ralmetec.appVar9 = String.Empty Or
                  actProfile.appMust10 And ralmetec.appVar10 = String.Empty Then
            ' If the dialog does not succeed, nothing is sent and the rows keep their marks.
            If Not open_AppVar() Then
                Return False
            End If
        End If

        _ViewRefresh.SetLog(translate.GetString("fMain_SendTo1"))
        ' The bar has eight steps, one per target, and the cloud target reuses step 8.
        _ViewRefresh.pBar_Visible = True
        '_maxWert + Druck,Datei,DB,Excel,Ftp,Web = 6 Asu Mail dazu Fehler=8
        _ViewRefresh.pBar_MaxValue = 8
        Try
            'erstz der variablen :D
            If actProfile.appVar1_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar1 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar1_Value, -1)
            End If
            If actProfile.appVar2_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar2 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar2_Value, -1)
            End If
            If actProfile.appVar3_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar3 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar3_Value, -1)
            End If
            If actProfile.appVar4_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar4 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar4_Value, -1)
            End If
            If actProfile.appVar5_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar5 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar5_Value, -1)
            End If
            If actProfile.appVar6_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar6 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar6_Value, -1)
            End If
            If actProfile.appVar7_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar7 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar7_Value, -1)
            End If
            If actProfile.appVar8_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar8 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar8_Value, -1)
            End If
            If actProfile.appVar9_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar9 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar9_Value, -1)
            End If
            If actProfile.appVar10_Value.IndexOf("[") <> -1 Then
                ralmetec.appVar10 = replace_Variable(ralmetec.act_dtScans, actProfile.appVar10_Value, -1)
            End If

            ' getSentTable writes into actDt itself, so every row not flagged RowWithErrornotSent
            ' is marked RowWasSent before any target runs; a target that fails later turns the mark
            ' into RowWithError below.
            actDt = getSentTable(actDt)

            ' The targets get a copy without the rows marked RowWithErrornotSent and without the
            ' status column, so the mark column is never written out.
            Dim actDTWithoutErrors As DataTable = getDataWithoutErrors(actDt)

            ' The file target must run before FTP and mail, because they send the files it listed
            ' in ralmetec.sLastFile. Each later target checks bret first.
            If actProfile.PrintEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo2"))
                _ViewRefresh.pBar_ActValue = 1
                bret = send_toPrinter(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.FileEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo3"))
                _ViewRefresh.pBar_ActValue = 2
                bret = send_toFile(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.dbEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo4"))
                _ViewRefresh.pBar_ActValue = 3
                bret = send_toDB(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.ExcelEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo5"))
                _ViewRefresh.pBar_ActValue = 4
                bret = send_toExcel(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.KeyboardEnabled Then
                _ViewRefresh.pBar_ActValue = 5
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo6"))
                ' send_toKeyboard reads the first row outside its own Try. With no rows left, that
                ' read throws here, the Catch below takes it, and the whole send counts as failed.
                bret = send_toKeyboard(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.MailEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo7"))
                _ViewRefresh.pBar_ActValue = 6
                bret = send_toMail(actProfile, actDTWithoutErrors)
            End If

            If bret And actProfile.FtpEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo8"))
                _ViewRefresh.pBar_ActValue = 7
                bret = send_toFtp(actProfile, actDTWithoutErrors)
            End If
            If bret And actProfile.WebEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo9"))
                _ViewRefresh.pBar_ActValue = 8
                bret = send_toWeb(actProfile, actDTWithoutErrors, webAddOn)
            End If
            If bret And actProfile.cloudEnabled Then
                _ViewRefresh.SetLog(translate.GetString("fMain_SendTo13"))
                _ViewRefresh.pBar_ActValue = 8
                bret = send_toIdentCloud(actProfile, actDTWithoutErrors)
            End If

        Catch ex As Exception
            ' Any exception a target lets escape ends all remaining targets. It is reported and
            ' turns the rows marked as sent into errors below.
            errorLogger.Error(translate.GetString("Err_DataSend1"), ex)
            exManager.handleException(translate.GetString("Err_DataSend1"), translate.GetString("Err_DataSend2"), translate.GetString("Err_DataSend3"), ex)
            bret = False
        End Try

        ' After a failed target the rows marked sent above show an error instead.
        If Not bret Then getSentTable(actDt, CheckColumnImage.RowWithError)
        ' actDt is the caller's table, marked in place by getSentTable. In conditional mode this
        ' is a copy, and Main_DataSend refreshes the original afterwards.
        _ViewRefresh.SetRowIcons(actDt)

        _ViewRefresh.SetLog(translate.GetString("fMain_SendTo10"))
        ' The bar is filled and then hidden, whatever the result.
        _ViewRefresh.pBar_ActValue = _ViewRefresh.pBar_MaxValue
        _ViewRefresh.pBar_Visible = False

        Return bret
    End Function

    'Nur die Daten die ohne Fehler übertragen werden sollen
    Private Function getDataWithoutErrors(ByVal dt As DataTable) As DataTable
        ' The status text is compared in the same GetHashCode().ToString form that getSentTable
        ' writes, so both sides agree. The table needs at least one column.
        Dim dtWithoutErrors As DataTable

        dtWithoutErrors = copy_Datatable(dt)

        ' Runs backwards so that removing a row does not shift rows that have not been checked
        ' yet.
        For i As Integer = dtWithoutErrors.Rows.Count - 1 To 0 Step -1
            If dtWithoutErrors.Rows(i)(dtWithoutErrors.Columns.Count - 1) = CheckColumnImage.RowWithErrornotSent.GetHashCode().ToString Then
                dtWithoutErrors.Rows.Remove(dtWithoutErrors.Rows(i))
            End If
        Next

        ' The last column is the status column. It is removed so that no target writes it out.
        Dim col = dtWithoutErrors.Columns(dtWithoutErrors.Columns.Count - 1)
        dtWithoutErrors.Columns.Remove(col)

        Return dtWithoutErrors
    End Function

    ''' <summary>
    ''' Writes eMark into the last column of every row that is not already RowWithErrornotSent. It
    ''' works on the same table and returns that table, not a copy. For example, marks Sent, NotSent
    ''' and empty become Error, NotSent and Error when eMark is RowWithError.
    ''' </summary>
    Private Function getSentTable(ByVal dt As DataTable, Optional ByVal eMark As CheckColumnImage = CheckColumnImage.RowWasSent) As DataTable
        Dim actDt As DataTable = dt

        For Each row As DataRow In actDt.Rows
            If row(actDt.Columns.Count - 1) <> CheckColumnImage.RowWithErrornotSent.GetHashCode().ToString Then
                row(actDt.Columns.Count - 1) = eMark.GetHashCode().ToString
            End If
        Next

        Return actDt
    End Function


    ''' <summary>
    ''' Methode zum senden der Daten auf die Farbdrucker
    ''' </summary>
    ''' <param name="actProfile">Profil mit allen Daten</param>
    ''' <param name="actDt">Gibt die Daten weiter</param>
    ''' <returns>Ok</returns>
    ''' <remarks></remarks>
    Public Function send_toPrinter(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        ' Prints the table once for each comma-separated layout name. Rows are sorted by
        ' PrintOrder and bound as "Scans". An empty table or an empty layout list returns True
        ' without printing. Component errors are shown and give False.
        Dim bRet As Boolean = True
        Dim filename As String
        Dim sPrinterName As String = String.Empty
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim Aus As Boolean = False

        ' Set before the Nothing check so that the page handler always sees this call's table,
        ' even when it is Nothing.
        printDt = actDt

        If actDt Is Nothing Then Return True
        If actDt.Rows.Count <= 0 Then
            Return True
        End If


        ' A profile with printing on but no layout shows a message and counts as success, so the
        ' later targets still run.
        If actProfile.PrintLayout = "" Then
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_Print1"), MsgBoxStyle.Critical, "Meldung", "", "", False)
            Return True
        End If

        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "AddHandler")

            ' Subscribed on each call, so that every new page fills the variables from
            ' LL_AutoDefineNewPage.
            AddHandler LL.AutoDefineNewPage, AddressOf LL_AutoDefineNewPage

            'Language
            If ralmetec.sLanguage = "de" Then
                LL.Language = combit.ListLabel23.LlLanguage.German
            End If
            If ralmetec.sLanguage = "en" Then
                LL.Language = combit.ListLabel23.LlLanguage.English
            End If

            Dim bOwnPrintDialog As Boolean = actProfile.PrintDialog
            '20210409 Sucht hier anhand des Substring nach Printer
            If actProfile.PrintPrinter <> "" Then
                ' The printer is found by a part of its name. If none is found, or no name is
                ' configured, the print dialog is forced on so the user can choose.
                sPrinterName = IWR_ALLG_WIN.IWR_WIN.Windows.Forms.get_PrinterBySubstring(actProfile.PrintPrinter)
            End If
            If sPrinterName <> "" Then
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SetPrinter")
            Else
                bOwnPrintDialog = True
            End If

            ' For example, "Label, List" with PrintType 1 prints sPathApp\reports\Label.lbl and
            ' then sPathApp\reports\List.lbl. Any other PrintType uses .lst.
            Dim myLayouts = actProfile.PrintLayout.Split(",")
            'auf evt mehrer Layouts prüfen, dann mehere Ausdrucke vornehmen
            For Each layout As String In myLayouts
                filename = ralmetec.sPathApp & "\reports\" & layout.Trim()
                If actProfile.PrintType = 1 Then
                    filename = filename & ".lbl"
                Else
                    filename = filename & ".lst"
                End If

                'Laden der Daten
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Data Binding")

                Dim vue As DataView = actDt.DefaultView
                ' The sort is set on the table's shared DefaultView. A PrintOrder that is not
                ' valid sort syntax throws and ends up in the general Catch.
                vue.Sort = actProfile.PrintOrder
                LL.SetDataBinding(vue, "Scans")

                'Uebertragen der Profildaten
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Projekt Settings")
                LL.AutoProjectFile = filename
                LL.AutoProjectType = actProfile.PrintType
                LL.AutoShowSelectFile = False
                LL.AutoDestination = 4096
                LL.AutoShowPrintOptions = bOwnPrintDialog

                'Drucken
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Print")
                LL.Print(sPrinterName)

            Next
        Catch x As ListLabelException
            ' Errors from the reporting component are shown as information, and the method returns
            ' False, so later targets are skipped.
            MessageBox.Show(x.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            If Aus Then
                LL.Core.LlPrintEnd(0)
            End If
            MessageBox.Show("Information: " & ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            errorLogger.Error("Printing", ex)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Eventhandeling bei Printvorgang und neue seite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub LL_AutoDefineNewPage(ByVal sender As Object, ByVal e As combit.ListLabel23.AutoDefineNewPageEventArgs)

        ' Runs for each new page and registers system paths, date and time texts from Now, user,
        ' machine, domain, licence number and the ten app variables. It then adds one
        ' ralmetec.firstRow_ variable per column, holding that column's value from the first
        ' printed row. If printDt has no rows, no firstRow_ variables are added.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Environ Var")
        LL.Variables.Add("system.pathwindows", Environment.ExpandEnvironmentVariables("%WinDir%"))
        LL.Variables.Add("system.pathapplication", ralmetec.sPathProg)
        LL.Variables.Add("system.pathapplication_data", ralmetec.sPathApp)
        LL.Variables.Add("system.date_yyyymmdd", Format(Now, "yyyyMMdd"))
        LL.Variables.Add("system.date_yyyymmdd_hhmmss", Format(Now, "yyyyMMdd_HHmmss"))
        LL.Variables.Add("system.date_yyyy", Format(Now, "yyyy"))
        LL.Variables.Add("system.date_mm", Format(Now, "MM"))
        LL.Variables.Add("system.date_mmmm", Format(Now, "MMMM"))
        LL.Variables.Add("system.date", Format(Now, "Long Date"))
        LL.Variables.Add("system.time", Format(Now, "Long Time"))
        LL.Variables.Add("system.datetime", Now.ToString)
        LL.Variables.Add("system.username", ralmetec.envUserName)
        LL.Variables.Add("system.machinename", ralmetec.envMachineName)
        LL.Variables.Add("system.userdomainname", ralmetec.envUserDomainName)
        LL.Variables.Add("system.licencecode", licence.sSno)
        LL.Variables.Add("Ralmetec.webshopuser", "webshopuser")
        LL.Variables.Add("Ralmetec.appVariable1", ralmetec.appVar1)
        LL.Variables.Add("Ralmetec.appVariable2", ralmetec.appVar2)
        LL.Variables.Add("Ralmetec.appVariable3", ralmetec.appVar3)
        LL.Variables.Add("Ralmetec.appVariable4", ralmetec.appVar4)
        LL.Variables.Add("Ralmetec.appVariable5", ralmetec.appVar5)
        LL.Variables.Add("Ralmetec.appVariable6", ralmetec.appVar6)
        LL.Variables.Add("Ralmetec.appVariable7", ralmetec.appVar7)
        LL.Variables.Add("Ralmetec.appVariable8", ralmetec.appVar8)
        LL.Variables.Add("Ralmetec.appVariable9", ralmetec.appVar9)
        LL.Variables.Add("Ralmetec.appVariable10", ralmetec.appVar10)

        'druck der erst werte oder leere Felder
        If Not printDt Is Nothing Then
            If printDt.Rows.Count > 0 Then
                For i As Integer = 0 To printDt.Columns.Count - 1
                    LL.Variables.Add("ralmetec.firstRow_" & printDt.Columns(i).ColumnName, printDt.Rows(0)(i).ToString)
                Next
            End If
        Else
            ' With no table, the same ralmetec.firstRow_ names are still registered, with empty values,
            ' taking their names from field property 1 of profile.
            For i As Integer = 0 To profile.FieldCount - 1
                Dim val As String = get_FieldProperty(profile.FieldPropertyString, i, 1)
                LL.Variables.Add("ralmetec.firstRow_" & val, "")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Methode zum senden der Daten auf Datenträger
    ''' </summary>
    ''' <param name="actProfile">Prof mit allen Daten</param>
    ''' <param name="actDt">Datatabelle</param>
    ''' <returns>Ok</returns>
    ''' <remarks></remarks>
    Private Function send_toFile(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        ' Writes the rows to files. Without a "[col." placeholder in name or path there is one
        ' file for the whole table. With one, the rows are grouped by the values of the named
        ' columns, and each group gets its own file.
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim bret As Boolean = True
        Dim wb As New HourGlass

        wb.Enabled = True
        ' Cleared so that FTP and mail later see only the files written in this send.
        ralmetec.sLastPath = ""
        ralmetec.sLastFile = ""

        ' VB's And does not short-circuit, so both strings are checked. Either one holding "[col."
        ' switches to grouping.
        If actProfile.FileName.IndexOf("[col.") = -1 And actProfile.FilePath.IndexOf("[col.") = -1 Then
            bret = send_toFile_rows(actProfile, actDt)
        Else
            Dim _fileFilterName As String
            Dim _fileFilter As String = String.Empty
            Dim act_val As String

            'Alle VAriablen auflisten, die in Filter verwendet werden sollen (evt später allg.methode einbauen)
            act_val = actProfile.FilePath & actProfile.FileName
            ' Collects each column name between "[col." and "]". Replace removes every occurrence
            ' of that placeholder, so the loop ends once WertAusString finds none and returns
            ' empty. For example, path "out\[col.Cust]\" with name "[col.Order].txt" gives
            ' "Cust,Order,", which splits into Cust, Order and an empty entry.
            Do
                _fileFilterName = IWR_ALLG_WIN.IWR_WIN.Text.WertAusString(act_val, "[col.", "]", False, "")
                If _fileFilterName <> String.Empty Then
                    act_val = act_val.Replace("[col." & _fileFilterName & "]", "")
                    _fileFilter = _fileFilter & _fileFilterName & ","
                End If
            Loop Until _fileFilterName = String.Empty
            'Array DE TEXTFELD FILTER
            Dim arr_FilterName() As String = _fileFilter.Split(",")

            Dim actDtArt As DataTable = New DataTable
            Dim actDtOther As DataTable = New DataTable
            ' Both group tables mirror the columns as String, so ImportRow copies the values by
            ' name.
            For i As Integer = 0 To actDt.Columns.Count - 1
                actDtOther.Columns.Add(actDt.Columns(i).ColumnName, GetType(String))
                actDtArt.Columns.Add(actDt.Columns(i).ColumnName, GetType(String))
            Next
            'Abarbeitung der DS gleiches Sendefile gleiche Emailaddy -> hintereinander 
            Do

                ' Each pass takes the key of the first remaining row, moves all rows with the same
                ' key into actDtArt, and leaves the others in actDtOther for the next pass. For
                ' example, keys A, B, A send two rows as A, then one row as B.
                actDtOther.Rows.Clear()
                actDtArt.Rows.Clear()

                ' The loop ends when a pass leaves no other rows.
                If actDt Is Nothing OrElse actDt.Rows.Count <= 0 Then Exit Do

                Dim firstVal As String
                Dim actVal As String

                ' "nothing" marks that no key has been taken yet in this pass.
                firstVal = "nothing"
                For Each row As DataRow In actDt.Rows
                    'Den Val aus den Variablen bilden, der herangezogen wird
                    'wenn gleich dann erster part, wenn nicht firstVal(erster Wert der neu gelesenen Werte dann in anderes Datatable)
                    If firstVal = "nothing" Then
                        firstVal = get_RowFilterValue(row, arr_FilterName)
                        actDtArt.ImportRow(row)
                    Else
                        actVal = get_RowFilterValue(row, arr_FilterName)
                        If actVal = firstVal Then
                            actDtArt.ImportRow(row)
                        Else
                            actDtOther.ImportRow(row)
                        End If
                    End If
                Next
                'Senden der ARt DS
                If actDtArt.Rows.Count > 0 Then bret = send_toFile_rows(actProfile, actDtArt) And bret
                'Kopieren des Other Datatable(auch bei leerem DT leer!) dann später evt. neuer versand
                actDt = copy_Datatable(actDtOther)
            Loop
        End If

        wb.Enabled = False
        Return bret
    End Function

    ''' <summary>
    ''' Joins the values of the named columns into one key, in name order. Empty names, such as the
    ''' trailing entry of the split, are skipped. A name missing from the table throws, and that
    ''' column adds nothing. Cust "12" and Order "7" give "127".
    ''' </summary>
    Private Function get_RowFilterValue(ByVal dtRow As DataRow, ByVal sVarArr() As String) As String
        Dim act_val As String = ""
        'Schleife über alle Variablen
        For ii As Integer = 0 To sVarArr.Length - 1
            Try
                If sVarArr(ii) <> String.Empty Then
                    act_val = act_val & dtRow(sVarArr(ii)).ToString
                End If
            Catch ex As Exception

            End Try
        Next
        Return act_val
    End Function

    ''' <summary>
    ''' Writes one file for the given rows. Name, path, extra program and its parameters, header and
    ''' footer are resolved from the first row, and the body from the whole table. It appends the
    ''' file to the shared last-file lists and reports errors as False.
    ''' </summary>
    Private Function send_toFile_rows(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim datei As New cDS_Datei.cDS_Datei
        Dim wb As New HourGlass

        wb.Enabled = True
        Try
            'Setzen der variablen Werte
            datei.pDateiname = replace_Variable(actDt, actProfile.FileName, 0)
            datei.pPfad = replace_Variable(actDt, actProfile.FilePath, 0)

            'setzt den letzten gesetzten Pfad
            ralmetec.sLastPath += datei.pPfad & ","
            'setzt den letzten gesendeten Filenamen
            ralmetec.sLastFile += datei.pDateiname & ","


            '49 pDatensatz. auf das gesamte Dt
            datei.pDatensatz = actDt
            datei.pExEnabled = actProfile.FileExEnabled
            datei.pExProg = replace_Variable(actDt, actProfile.FileExProg, 0)
            datei.pExParam = replace_Variable(actDt, actProfile.FileExParam, 0)
            'Ex-Parameter mit File-Variablen
            datei.pExParam = datei.pExParam.Replace("[file.name]", datei.pDateiname)
            datei.pExParam = datei.pExParam.Replace("[file.path]", datei.pPfad)

            datei.pFormatTop = replace_Variable(actDt, actProfile.FileFormat_V_top, 0)
            ' The body is resolved with -1, while header and footer use the first row.
            datei.pFormatBody = replace_Variable(actDt, actProfile.FileFormat_V_body, -1)
            datei.pFormatBottom = replace_Variable(actDt, actProfile.FileFormat_V_bottom, 0)

            datei.pFormatvorlage = actProfile.FileFormat_V
            datei.pSchreibmodus = actProfile.FileMode
            datei.pTrennzeichen = actProfile.FileFormat_T_Char

            datei.SaveData()

        Catch ex As Exception
            ' A failed save is logged and shown with the full path, and returns False, which stops
            ' the later targets.
            wb.Enabled = False
            errorLogger.Error(String.Format(translate.GetString("Err_FileSave1"), datei.pPfad & datei.pDateiname), ex)
            exManager.handleException(String.Format(translate.GetString("Err_FileSave1"), datei.pPfad & datei.pDateiname), translate.GetString("Err_FileSave2"), translate.GetString("Err_FileSave3"), ex)
            Return False
        End Try

        wb.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Methode zum senden der Daten in Excel
    ''' </summary>
    ''' <param name="actProfile">Profil mit allen Daten</param>
    ''' <param name="actDt">Datatable der Daten</param>
    ''' <returns>Ok</returns>
    ''' <remarks></remarks>
    Private Function send_toExcel(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        ' Grouped the same way as send_toFile, but on ExcelPath and ExcelFile, with one workbook
        ' per group of equal key values. It does not touch the last-file lists, so FTP and mail
        ' never send Excel output.
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim bret As Boolean = True
        Dim wb As New HourGlass

        wb.Enabled = True
        ' Without a "[col." placeholder the whole table goes into one workbook.
        If actProfile.ExcelFile.IndexOf("[col.") = -1 And actProfile.ExcelPath.IndexOf("[col.") = -1 Then
            bret = send_toExcel_rows(actProfile, actDt)
        Else
            Dim _fileFilterName As String
            Dim _fileFilter As String = String.Empty
            Dim act_val As String
            'Alle VAriablen auflisten, die in Filter verwendet werden sollen (evt später allg.methode einbauen)
            act_val = actProfile.ExcelPath & actProfile.ExcelFile
            Do
                _fileFilterName = IWR_ALLG_WIN.IWR_WIN.Text.WertAusString(act_val, "[col.", "]", False, "")
                If _fileFilterName <> String.Empty Then
                    act_val = act_val.Replace("[col." & _fileFilterName & "]", "")
                    _fileFilter = _fileFilter & _fileFilterName & ","
                End If
            Loop Until _fileFilterName = String.Empty
            'Array DE TEXTFELD FILTER
            Dim arr_FilterName() As String = _fileFilter.Split(",")

            Dim actDtArt As DataTable = New DataTable
            Dim actDtOther As DataTable = New DataTable
            For i As Integer = 0 To actDt.Columns.Count - 1
                actDtOther.Columns.Add(actDt.Columns(i).ColumnName, GetType(String))
                actDtArt.Columns.Add(actDt.Columns(i).ColumnName, GetType(String))
            Next
            'Abarbeitung der DS gleiches Sendefile gleiche Emailaddy -> hintereinander 
            Do

                ' The same first-key grouping as the file target. Groups are sent in the order
                ' their first row appears.
                actDtOther.Rows.Clear()
                actDtArt.Rows.Clear()

                If actDt Is Nothing OrElse actDt.Rows.Count <= 0 Then Exit Do

                Dim firstVal As String
                Dim actVal As String

                firstVal = "nothing"
                For Each row As DataRow In actDt.Rows
                    'Den Val aus den Variablen bilden, der herangezogen wird
                    'wenn gleich dann erster part, wenn nicht firstVal(erster Wert der neu gelesenen Werte dann in anderes Datatable)
                    If firstVal = "nothing" Then
                        firstVal = get_RowFilterValue(row, arr_FilterName)
                        actDtArt.ImportRow(row)
                    Else
                        actVal = get_RowFilterValue(row, arr_FilterName)
                        If actVal = firstVal Then
                            actDtArt.ImportRow(row)
                        Else
                            actDtOther.ImportRow(row)
                        End If
                    End If
                Next
                'Senden der ARt DS
                If actDtArt.Rows.Count > 0 Then bret = send_toExcel_rows(actProfile, actDtArt) And bret
                'Kopieren des Other Datatable(auch bei leerem DT leer!) dann später evt. neuer versand
                actDt = copy_Datatable(actDtOther)

            Loop
        End If

        wb.Enabled = False
        Return bret
    End Function

    Private Function send_toExcel_rows(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim excel As New cDS_Excel.cDS_Excel
        Dim wb As New HourGlass

        wb.Enabled = True

        ' Name and path are resolved outside the Try. An exception there is caught only by
        ' send_toDatenziele, not by the handler below.
        excel.pDateiname = replace_Variable(actDt, actProfile.ExcelFile, 0)
        excel.pPfad = replace_Variable(actDt, actProfile.ExcelPath, 0)
        '20210530 83 datensatz srbeitung
        excel.pExcelStart = actProfile.ExcelStart
        excel.pDatensatz = actDt
        excel.pSchreibmodus = actProfile.ExcelMode

        Try
            excel.SaveData()
        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(String.Format(translate.GetString("Err_FileSave1"), excel.pPfad & excel.pDateiname), ex)
            exManager.handleException(String.Format(translate.GetString("Err_FileSave1"), excel.pPfad & excel.pDateiname), translate.GetString("Err_FileSave2"), translate.GetString("Err_FileSave3"), ex)
            Return False
        End Try
        wb.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Sends the rows over the web in one of three modes, checked in the order request, script,
    ''' add-on. If none is enabled it returns True without sending. The optional login runs first.
    ''' The web shop user and password are cleared at the end unless the user asked to keep them.
    ''' </summary>
    Private Function send_toWeb(ByVal actProfile As profile_structure, ByVal actDt As DataTable, ByVal actAddOn As AddOn) As Boolean
        Dim bret As Boolean = True
        'Vereinbarung Webparameter de-codiert (alles ist encodiert)
        Dim logmsg As String = ""

        Dim wb As New HourGlass
        ' The hourglass stays off while the login dialog may be open, and is switched on
        ' afterwards.
        wb.Enabled = False

        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()

        Try
            'Logon-Fenster anzeigen (bei Bedarf)
            Show_WebLogin(True, actProfile.webHasLogin)

            'Wartekreisl anzeigen
            wb.Enabled = True

            If actProfile.WebReqEnabled Then    'Wenn Request ausgewählt

                Dim webReq As New alveTro.WebRequest 'Initialisiere Request-Objekt
                Dim dtRequest As New DataTable              'Initialisiere Request-Parameter-Datentabelle

                Dim requestText As String = ""

                ' For form-encoded requests each of the six text slots adds one name and value
                ' pair. Slots without "[col." are added once, from the first row, ahead of all
                ' others. Slots with "[col." are added once per row. For example, a slot named
                ' "[col.Art]" over three rows adds three pairs.
                If Not actProfile.webReqFree Then 'Wenn UrlEncoded Request ausgewählt

                    webReq.FinallyUrl = String.Empty

                    dtRequest.Columns.Add("Name", GetType(String))  'Request-Parameter Bezeichnung
                    dtRequest.Columns.Add("Value", GetType(String)) 'Request-Parameter Wert

                    'Textbaustein 1 für Bezeichnung
                    If actProfile.webReqHtml1.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml1)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml1, 0), replace_Variable(actDt, actProfile.webReqValue1, 0))
                    End If
                    'Textbaustein 2
                    If actProfile.webReqHtml2.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml2)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml2, 0), replace_Variable(actDt, actProfile.webReqValue2, 0))
                    End If
                    'Textbaustein 3
                    If actProfile.webReqHtml3.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml3)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml3, 0), replace_Variable(actDt, actProfile.webReqValue3, 0))
                    End If
                    'Textbaustein 4
                    If actProfile.webReqHtml4.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml4)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml4, 0), replace_Variable(actDt, actProfile.webReqValue4, 0))
                    End If
                    'Textbaustein 5
                    If actProfile.webReqHtml5.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml5)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml5, 0), replace_Variable(actDt, actProfile.webReqValue5, 0))
                    End If
                    'Textbaustein 6
                    If actProfile.webReqHtml6.ToLower.IndexOf("[col.") = -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml6)) Then
                        dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml6, 0), replace_Variable(actDt, actProfile.webReqValue6, 0))
                    End If

                    'DT-Sätze auswerten
                    If Not actDt Is Nothing Then
                        For i As Integer = 0 To actDt.Rows.Count - 1
                            'Textbaustein 1
                            If actProfile.webReqHtml1.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml1)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml1, i), replace_Variable(actDt, actProfile.webReqValue1, i))
                            End If
                            'Textbaustein 2
                            If actProfile.webReqHtml2.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml2)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml2, i), replace_Variable(actDt, actProfile.webReqValue2, i))
                            End If
                            'Textbaustein 3
                            If actProfile.webReqHtml3.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml3)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml3, i), replace_Variable(actDt, actProfile.webReqValue3, i))
                            End If
                            'Textbaustein 4
                            If actProfile.webReqHtml4.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml4)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml4, i), replace_Variable(actDt, actProfile.webReqValue4, i))
                            End If
                            'Textbaustein 5
                            If actProfile.webReqHtml5.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml5)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml5, i), replace_Variable(actDt, actProfile.webReqValue5, i))
                            End If
                            'Textbaustein 6
                            If actProfile.webReqHtml6.ToLower.IndexOf("[col.") <> -1 And (Not String.IsNullOrEmpty(actProfile.webReqHtml6)) Then
                                dtRequest.Rows.Add(replace_Variable(actDt, actProfile.webReqHtml6, i), replace_Variable(actDt, actProfile.webReqValue6, i))
                            End If
                        Next
                    End If
                Else ' aka JSON Request

                    ' For the free request the text is the header from the first row, then the
                    ' body once per row, then the footer from the first row. With two rows that is
                    ' header, body of row 0, body of row 1, footer.
                    webReq.FinallyUrl = replace_Variable(actDt, actProfile.webReqFreeUrl, 0)
                    requestText = replace_Variable(actDt, actProfile.webReqFreeHeader, 0)
                    If actDt IsNot Nothing Then
                        For i As Integer = 0 To actDt.Rows.Count - 1
                            requestText &= replace_Variable(actDt, actProfile.webReqFreeBody, i)
                        Next
                    End If
                    requestText &= replace_Variable(actDt, actProfile.webReqFreeFooter, 0)

                End If

                ' The form URL is resolved from the first row in both request kinds.
                webReq.FormURL = replace_Variable(actDt, actProfile.WebUrl, 0)
                webReq.pTlsVersion = actProfile.WebTls
                webReq.BrowserStart = actProfile.WebBrowserStart

                'Setzen der Proxy-Einstellungen
                webReq.UseProxy = get_ProxySettings(webReq.ProxyURL, webReq.ProxyUser,
                                                            webReq.ProxyPassword, webReq.ProxyDomain, webReq.ProxyBypass)

                'Senden der DT-Parameter
                If Not actProfile.webReqFree Then
                    ' Form-encoded requests send the pair table, and free requests send the built
                    ' text.
                    webReq.sendData(dtRequest)
                Else
                    webReq.sendData(requestText)
                End If

            ElseIf actProfile.WebScriptEnabled Then
                ' The script mode uploads a file, so it needs the file target. The path is rebuilt
                ' from FilePath and FileName with the first row's values, not taken from
                ' sLastFile.
                If actProfile.FileEnabled Then
                    Dim webScript As New solviLia.solviLia
                    'setze alle Parameter für ein Websript
                    webScript.pUrl = replace_Variable(actDt, actProfile.WebUrl, 0)
                    webScript.pTlsVersion = actProfile.WebTls
                    webScript.pBrowserStart = actProfile.WebBrowserStart
                    webScript.pFILEFORMNAME = actProfile.WebFormname
                    webScript.pRET_OK = actProfile.WebRet

                    'setzt den letzten gesendeten Filenamen
                    webScript.pDatei = replace_Variable(actDt, actProfile.FilePath & actProfile.FileName, 0)

                    'Setzen der Proxy-Einstellungen
                    webScript.UseProxy = get_ProxySettings(webScript.ProxyURL, webScript.ProxyUser,
                                                           webScript.ProxyPassword, webScript.ProxyDomain, webScript.ProxyBypass)

                    'send der Datei
                    webScript.SendFile()
                Else
                    ' Without the file target a message is shown and the send fails.
                    wb.Enabled = False
                    IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_Web1"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Meldung", "", "", False)
                    bret = False
                End If
            ElseIf actProfile.WebAddOnEnabled Then

                ' The resolved URL is written back into actAddOn, so later calls with the same
                ' object start from the resolved text.
                actAddOn.WebShopUrl = replace_Variable(actDt, actAddOn.WebShopUrl, 0)
                actAddOn.StartBrowser = actProfile.WebBrowserStart

                Dim headerParams As String = replace_Variable(actDt, actAddOn.MainParams, 0)
                Dim bodyParams As New List(Of String)
                If actDt IsNot Nothing Then
                    For i As Integer = 0 To actDt.Rows.Count - 1
                        bodyParams.Add(replace_Variable(actDt, actAddOn.ItemParams, i))
                    Next
                End If

                ' The add-on gets the header from the first row and one item string per row. On
                ' failure it fills logmsg, which is shown to the user.
                bret = actAddOn.sendData(headerParams, bodyParams, logmsg)
                If Not bret Then
                    IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(logmsg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Meldung", "", "", False)
                End If

            End If

        Catch ex As WebException
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Web2"), ex)
            ' Only a protocol error has a response whose status text can be logged. Other failures
            ' log the status name.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "STATUS:" & CType(ex.Response, HttpWebResponse).StatusDescription)
            Else
                logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "STATUS:" & ex.Status.ToString)
            End If
            exManager.handleException(translate.GetString("Err_Web2"), translate.GetString("Err_Web3"), translate.GetString("Err_Web4"), ex)
            bret = False
        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Web2"), ex)
            exManager.handleException(translate.GetString("Err_Web2"), translate.GetString("Err_Web3"), translate.GetString("Err_Web4"), ex)
            bret = False
        End Try

        ' Runs after both success and failure.
        If Not ralmetec.bWebShopLoginRemember Then
            'löschen des lokalen user/pwort zomindest hier noch(reduzierung von direkten anmeldungen(z.B. Konverter)
            ralmetec.sActWebShopUser = ""
            ralmetec.sActWebShopPWord = ""
        End If
        wb.Enabled = False

        Return CBool(bret)
    End Function


    ''' <summary>
    ''' Uploads each file that the file target listed in this send, with a new cDS_FTP object per
    ''' file and the matching path. Without the file target it shows a message and fails. Any
    ''' exception stops the remaining uploads and returns False.
    ''' </summary>
    Private Function send_toFtp(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim ftp As cDS_FTP.cDS_FTP
        Dim wb As New HourGlass
        Dim _app As AppData = AppData.getInstance()

        wb.Enabled = True
        Try
            'Senden des letzten gespeicherten Files (vom Datei-transfer??)
            If actProfile.FileEnabled Then

                ' The trailing comma leaves an empty last entry, which the check below skips. For
                ' example, "a.txt,b.txt," uploads two files.
                Dim act_lastfiles() As String = ralmetec.sLastFile.Split(",")
                Dim act_lastpath() As String = ralmetec.sLastPath.Split(",")
                For i As Integer = 0 To act_lastfiles.Length - 1
                    If act_lastfiles(i) <> String.Empty Then
                        ftp = New cDS_FTP.cDS_FTP
                        ftp.pServer = actProfile.FtpServer
                        If Not String.IsNullOrEmpty(actProfile.FtpPort) Then
                            ' An empty port keeps the object's default. A port that is not a
                            ' number makes CInt throw, so the upload fails.
                            ftp.pPort = CInt(actProfile.FtpPort)
                        End If
                        ftp.pSSL = actProfile.FtpSSL
                        ftp.pSFTP = actProfile.FtpSFTP
                        ' The profile stores passive and ASCII, and the FTP object expects the
                        ' opposite flags.
                        ftp.pModusAktiv = Not actProfile.FtpPassiv
                        ftp.pBinaer = Not actProfile.FtpAscii
                        If Not String.IsNullOrEmpty(actProfile.FtpUser) Then
                            ftp.pBenutzername = actProfile.FtpUser
                        End If
                        If Not String.IsNullOrEmpty(actProfile.FtpPassword) Then
                            ftp.pPasswort = actProfile.FtpPassword
                        End If
                        ftp.pZielPfad = actProfile.FtpPathServer
                        ' Any proxy mode other than 0 turns the proxy on.
                        ftp.pProxy = IIf(_app.pProxyMode = 0, False, True)
                        ftp.pPfad = act_lastpath(i)
                        ftp.pDateiname = act_lastfiles(i)

                        ftp.SendSync()
                    End If
                Next
                'Senden über eigenes Datei-Objekt
            Else
                wb.Enabled = False
                IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_Ftp1"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Meldung", "", "", False)
                Return False
            End If
        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Ftp2"), ex)
            exManager.handleException(translate.GetString("Err_Ftp2"), translate.GetString("Err_Ftp3"), translate.GetString("Err_Ftp4"), ex)
            Return False
        End Try

        wb.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' Builds the mail from the profile, with subject and body resolved from the first row. With
    ''' MailSendAsText the table text is appended, rows split by NewLine and fields by ';'. With
    ''' attachments and the file target, one mail is sent per listed file, with the same subject and
    ''' body. Otherwise one mail is sent.
    ''' </summary>
    Private Function send_toMail(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim datei As cDS_Mail.cDS_Mail

        Dim wb As New HourGlass

        wb.Enabled = True

        datei = New cDS_Mail.cDS_Mail
        Try
            datei.pSmtp = actProfile.MailSMTP
            datei.pBenutzername = actProfile.MailUser
            datei.pPasswort = actProfile.MailPassword
            datei.pAbsender = actProfile.MailSender

            datei.pEmpfaenger = actProfile.MailTo
            datei.pMailBetreff = replace_Variable(actDt, actProfile.MailSubject, 0)
            datei.pMailText = replace_Variable(actDt, actProfile.MailBody, 0)
            datei.pSSL = actProfile.MailSSL

            If actProfile.MailSendAsText Then
                datei.pMailText &= GetStringFromDatatable(actDt, Environment.NewLine, ";"c)
            End If

            If actProfile.MailSendAsAttachment And actProfile.FileEnabled Then
                Dim act_lastfiles() As String = ralmetec.sLastFile.Split(",")
                Dim act_lastpath() As String = ralmetec.sLastPath.Split(",")
                ' If every entry is empty, for example because the file target wrote nothing, no
                ' mail is sent at all and the result is still True.
                For i As Integer = 0 To act_lastfiles.Length - 1
                    If act_lastfiles(i) <> String.Empty Then
                        datei.pPfad = act_lastpath(i)
                        datei.pDateiname = act_lastfiles(i)
                        datei.sendEmailSync()
                    End If
                Next
            Else
                'Senden ohne Attachment
                datei.sendEmailSync()
            End If

        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Mail1"), ex)
            exManager.handleException(translate.GetString("Err_Mail1"), translate.GetString("Err_Mail2"), translate.GetString("Err_Mail3"), ex)
            Return False
        End Try

        wb.Enabled = False
        Return True
    End Function

    Private Function send_toKeyboard(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim keyboard As New cDS_Keyboard.cDS_Keyboard
        Dim actSendString As String
        'nur 1 DS verwenden...
        Dim dtUse As New DataTable
        ' Builds a one-row copy of the first row, typed as String, for header and footer. The
        ' table must have at least one row.
        Dim drUse As DataRow = dtUse.NewRow
        For i As Integer = 0 To actDt.Columns.Count - 1
            dtUse.Columns.Add(actDt.Columns(i).ColumnName, GetType(String))
            drUse.Item(i) = actDt.Rows(0).Item(i)
        Next
        dtUse.Rows.Add(drUse)

        Try
            'Senden des Headers(Headerdaten aus ersten Datensatz!)
            If actProfile.KeyboardHeader <> String.Empty Then
                ' Header and footer are sent with the one-row table, so their placeholders see
                ' only the first record. The field template is sent with the whole table.
                actSendString = replace_Variable(actDt, actProfile.KeyboardHeader, -1)
                keyboard.save(dtUse, actProfile.KeyboardApplication, actSendString, actProfile.KeyboardAction, actProfile.KeyboardWaitSec)
            End If
            'Senden aller Datensätze
            If actProfile.KeyboardFields <> String.Empty Then
                actSendString = replace_Variable(actDt, actProfile.KeyboardFields, -1)
                keyboard.save(actDt, actProfile.KeyboardApplication, actSendString, actProfile.KeyboardAction, actProfile.KeyboardWaitSec)
            End If
            'Senden der Footerdaten(Footer immer aus 1 datensatz)
            If actProfile.KeyboardFooter <> String.Empty Then
                actSendString = replace_Variable(actDt, actProfile.KeyboardFooter, -1)
                ' The footer is sent with action "NONE" and no wait, unlike header and fields.
                keyboard.save(dtUse, actProfile.KeyboardApplication, actSendString, "NONE", 0)
            End If
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_Keyboard1"), ex)
            exManager.handleException(translate.GetString("Err_Keyboard1"), String.Format(translate.GetString("Err_Keyboard2"), actProfile.KeyboardApplication), translate.GetString("Err_Keyboard3"), ex)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes the rows to the database named by the profile, through a new DBConnection. A stored
    ''' procedure may run per row, or once as set on conParam in single mode. Errors reported
    ''' through getErrorMessage are turned into a DataException so that the Catch returns False. An
    ''' empty or Nothing table returns True without connecting.
    ''' </summary>
    Private Function send_toDB(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim wb As New HourGlass

        'send Stored Procedure by Rowlevel or Datatablelevel
        '===================================================

        wb.Enabled = True

        'do not send without entries
        Dim dt As DataTable

        Try
            If Not actDt Is Nothing Then
                If actDt.Rows.Count > 0 Then
                    dbCon = New DBConnection()
                    dbCon.getConnections()
                    conParam = dbCon.getParamObject(actProfile.dbType)

                    conParam.UserName = actProfile.dbUser
                    conParam.FilePath = replace_Variable(actDt, actProfile.dbFile, 0)
                    conParam.DatabaseName = actProfile.dbName
                    conParam.UserPassword = actProfile.dbPassword
                    conParam.ServerAdress = actProfile.dbServer
                    conParam.ServerPort = actProfile.dbPort
                    conParam.UseServerAdress = actProfile.dbServerMode

                    If actProfile.dbStoredProcSingleMode Then
                        conParam.StoredProcedure = replace_Variable(actDt, actProfile.dbStoredProc, 0)
                    End If

                    'set integrated auth domain\useraccount for ms sql.

                    If conParam.NeedsIntergratedSecurity Then
                        ' Integrated security is used only when the connection type needs the
                        ' choice and dbAuth contains "windows", in any case. Every other case
                        ' turns it off.
                        If actProfile.dbAuth.ToLower.IndexOf("windows") <> -1 Then
                            conParam.UseIntergratedSec = True
                        Else
                            conParam.UseIntergratedSec = False
                        End If
                    Else
                        conParam.UseIntergratedSec = False
                    End If

                    'make datasend

                    dt = New DataTable()

                    ' The columns are added during the first row, so every column becomes String
                    ' whatever its type in actDt.
                    For i As Integer = 0 To actDt.Rows.Count - 1
                        Dim row As DataRow = dt.NewRow()
                        For j As Integer = 0 To actDt.Columns.Count - 1
                            If i = 0 Then
                                dt.Columns.Add(actDt.Columns(j).ColumnName, GetType(String))
                            End If
                            row(j) = actDt.Rows(i)(j)
                        Next
                        dt.Rows.Add(row)
                    Next

                    Dim errMsg As String = ""
                    '20200423 75a reihenfolge datensatz und dann stored procedure(rs/dc spezifisch)
                    dbCon.writeData(actProfile.dbCatalog, dt, conParam)
                    ' writeData reports failure through getErrorMessage, not through an exception.
                    ' A non-empty message is raised here so that the stored procedures do not run.
                    errMsg = dbCon.getErrorMessage
                    If errMsg <> String.Empty Then
                        Throw New DataException(errMsg)
                    End If

                    If Not actProfile.dbStoredProcSingleMode AndAlso
                        Not String.IsNullOrEmpty(actProfile.dbStoredProc) Then
                        ' With single mode off, the procedure text is resolved and run for each
                        ' row. Errors are checked only once, after all rows.
                        For i As Integer = 0 To actDt.Rows.Count - 1
                            Dim sp As String = replace_Variable(actDt, actProfile.dbStoredProc, i)
                            dbCon.execStoredProcedure(sp, conParam)
                        Next

                        errMsg = dbCon.getErrorMessage
                        If errMsg <> String.Empty Then
                            Throw New DataException(errMsg)
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Db1"), ex)
            exManager.handleException(translate.GetString("Err_Db1"), String.Format(translate.GetString("Err_Db2"), ex.Message), translate.GetString("Err_Db3"), ex)
            Return False
        End Try

        wb.Enabled = False

        Return True

    End Function

    ''' <summary>
    ''' Send to Ident Cloud
    ''' </summary>
    ''' <param name="actProfile"></param>
    ''' <param name="actDt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function send_toIdentCloud(ByVal actProfile As profile_structure, ByVal actDt As DataTable) As Boolean

        ' cloudMediaPath is split into a folder and a file pattern. The folder and all its
        ' subfolders are then uploaded recursively.
        Dim exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
        Dim wb As New HourGlass
        wb.Enabled = True

        Try

            Dim dir As String = IO.Path.GetDirectoryName(actProfile.cloudMediaPath)
            Dim file As String = IO.Path.GetFileName(actProfile.cloudMediaPath)
            Dim di_src As DirectoryInfo

            di_src = New DirectoryInfo(dir)
            send_toIdentCloudDir(actProfile, actDt, dir)

        Catch ex As Exception
            wb.Enabled = False
            errorLogger.Error(translate.GetString("Err_Cloud1"), ex)
            exManager.handleException(translate.GetString("Err_Cloud1"), translate.GetString("Err_Cloud2"), translate.GetString("Err_Cloud3"), ex)
            Return False
        End Try

        wb.Enabled = False

        Return True

    End Function

    ''' <summary>
    ''' Uploads every file in srcPath that matches the file pattern of cloudMediaPath, deletes each
    ''' one after sending, then handles the subfolders. Below the root it deletes folders that are
    ''' left empty. An exception from a send ends all remaining uploads and reaches
    ''' send_toIdentCloud.
    ''' </summary>
    Private Function send_toIdentCloudDir(ByVal actProfile As profile_structure, ByVal actDt As DataTable, ByVal srcPath As String) As Boolean

        Dim wert As String

        Dim cloud As cDS_IdentCloud
        Dim subPath As String

        Dim dir As String = IO.Path.GetFileName(actProfile.cloudMediaPath)

        Dim media As Object
        media = Directory.GetFiles(srcPath, dir)
        Dim mediaFile As String

        Dim srcRootPath As String = IO.Path.GetDirectoryName(actProfile.cloudMediaPath)
        ' The folder path relative to the root, empty at the root. It is added to the blob path so
        ' the remote layout follows the local folders. For example, root C:\media and folder
        ' C:\media\A give "\A".
        subPath = srcPath.Replace(srcRootPath, "")



        '*******************************************************************************************
        For Each mediaFile In media

            cloud = New cDS_IdentCloud()

            ' Blob path and container are resolved from the first row for every file. The
            ' connection string is used as stored.
            cloud.BlobPath = replace_Variable(actDt, actProfile.cloudBlobPath, 0)

            cloud.BlobPath &= subPath
            cloud.Connection = actProfile.cloudConnectionString
            cloud.Container = replace_Variable(actDt, actProfile.cloudContainer, 0)
            cloud.LocalFile = mediaFile
            cloud.MediaIndex = New Dictionary(Of String, String)
            cloud.MediaMeta = New Dictionary(Of String, String)
            '********************************************************************************************
            For i As Integer = 0 To actDt.Rows.Count - 1

                ' The first row whose resolved link is a case-insensitive prefix of the file name
                ' gives the file's index and meta data. For example, link "x1" matches "x1.jpg".
                ' If no row matches, both dictionaries stay empty and the file is sent anyway.
                wert = replace_Variable(actDt, actProfile.cloudMediaLink, i)
                If IO.Path.GetFileName(mediaFile).ToLower().StartsWith(wert.ToLower()) Then
                    'Daten fertig. Senden.
                    wert = replace_Variable(actDt, actProfile.cloudMediaIndex, i)
                    ' The resolved texts are turned into dictionaries, with '|' as the separator
                    ' between pairs and '=' as the separator between key and value.
                    cloud.MediaIndex = GetDictonaryFromString(wert, "|"c, "="c)

                    wert = replace_Variable(actDt, actProfile.cloudMediaMeta, i)
                    cloud.MediaMeta = GetDictonaryFromString(wert, "|"c, "="c)

                    Exit For
                End If
            Next i
            '********************************************************************************************
            cloud.SendData()
            '********************************************************************************************

            Try
                ' A file that cannot be deleted stays and is uploaded again on the next send.
                File.Delete(mediaFile)
            Catch ex As Exception

            End Try

        Next



        ' Subfolders are handled after this folder's own files, so each level is uploaded before
        ' going deeper.
        Dim directories() As String = System.IO.Directory.GetDirectories(srcPath)

        For Each dirNext As String In directories
            send_toIdentCloudDir(actProfile, actDt, dirNext)
        Next

        ' The root folder is never deleted.
        If Not subPath = String.Empty Then
            media = Directory.GetFiles(srcPath)
            Try


                ' Only files are counted. A folder that still has subfolders throws on Delete,
                ' which is ignored.
                If media.length = 0 Then
                    Directory.Delete(srcPath)
                End If

            Catch ex As Exception
                'kein delete möglich
            End Try
        End If

        Return True

    End Function

#End Region

#Region "Datum,Profiltimer und Device-Events"
    ''' <summary>
    ''' Raised from the date dialog opened by Device_SetOneParam. It writes the chosen time to the
    ''' scanner passed with the event and tells the user whether that succeeded.
    ''' </summary>
    Private Sub Device_Date_Set(ByVal sDate As Date, ByVal myScanner As Scanner)
        If myScanner.SetTime(sDate) Then
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("fMain_ScTime1"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Meldung", "", "", False)
        Else
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_ScTime"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Meldung", "", "", False)
        End If
    End Sub
#End Region

End Class
