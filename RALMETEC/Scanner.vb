' Wraps one IScanner device, handed in through the constructor, behind connect, close,
' placeholder-filling and pass-through methods. The class implements IDelegates and passes itself
' to the device in Init, so both device callbacks surface as ScanEvent with this wrapper as
' sender. connect_scanner turns the sParam text into SerialParameters through get_Param, opens the
' connection, then sets baud and polling; close_scanner stops polling before closing.
' get_ScannerVariable fills bracketed placeholders from a DataTable row and then from device
' parameters, remembering row-0 device values for later rows.
Imports System.IO.Ports
Imports IWR_ALLG_WIN.IWR_WIN
Imports ScannerInterface
Imports System.Configuration
Imports Logging
Imports ErrorHandler2

Public Class Scanner
    Implements ScannerInterface.IDelegates
    Public Event ScanEvent(sender As Object)


    ''' <summary>
    ''' Only connect_scanner, close_scanner and CloseConn check this for Nothing; every other method
    ''' needs it set.
    ''' </summary>
    Dim objScanner As IScanner = Nothing
#Region "member variables"
    Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(Scanner))
    Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(Scanner))
    Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
#End Region

#Region "Delegates"
    ''' <summary>
    ''' Set from the Port argument before Init, so it keeps that value even when opening then fails.
    ''' </summary>
    Private _Port As String
    Public ReadOnly Property pPort As String
        Get
            Return _Port
        End Get
    End Property

    Public Sub DataReceived() Implements ScannerInterface.IDelegates.DataReceived
        RaiseEvent ScanEvent(Me)
    End Sub
    Public Sub PollingEvent() Implements ScannerInterface.IDelegates.PollingEvent
        RaiseEvent ScanEvent(Me)
    End Sub
#End Region


    ''' <summary>
    ''' Returns True only when OpenConn succeeds; a missing device, a failed open or any exception
    ''' gives False. An iBaud of 0 or less leaves the device's baud unchanged. The hourglass is
    ''' switched off on every exit path.
    ''' </summary>
    Public Function connect_scanner(ByVal Port As String, ByVal iBaud As Integer, ByVal sSuffix As String, ByVal sParam As String, ByVal bWithEvents As Boolean, Optional withMessage As Boolean = True) As Boolean
        connect_scanner = False
        Dim hg As New RalmetecV8.Allg.HourGlass
        hg.Enabled = True
        Try
            If Not objScanner Is Nothing Then
                objScanner.pComPort = Port
                objScanner.pSuffix = sSuffix
                _Port = Port
                ' The port is set before Init; the baud (0 = none given) and polling only once the
                ' connection has opened.
                Dim objParam As SerialParameters = get_Param(sParam)
                objScanner.Init(Port, iBaud, Me, objParam)
                If objScanner.OpenConn Then
                    If iBaud > 0 Then objScanner.pComBaud = iBaud
                    If bWithEvents Then objScanner.Polling(True)
                    ' Lets the message loop process pending events before success is reported.
                    Application.DoEvents()
                    connect_scanner = True
                End If
            Else
                connect_scanner = False
            End If

        Catch ex As Exception
            hg.Enabled = False
            errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)

            ' The message box appears only when ralmetec.bPollingBetrieb is False and withMessage
            ' is True; the error is logged either way.
            If Not ralmetec.bPollingBetrieb And withMessage Then RalmetecV8.Allg.show_HandledError(translate.GetString("Err_ScannerCommu"), translate.GetString("Err_ScannerCheckCommu"))
            connect_scanner = False
        End Try

        hg.Enabled = False
    End Function

    ''' <summary>
    ''' Always returns True, even when closing throws; the error is only logged. A failure while
    ''' stopping polling is swallowed so CloseConn still runs.
    ''' </summary>
    Public Function close_scanner(ByVal bWithEvents As Boolean) As Boolean
        Try
            If Not objScanner Is Nothing Then
                Try
                    If bWithEvents Then objScanner.Polling(False)
                Catch ex As Exception
                End Try

                objScanner.CloseConn()
            End If

            close_scanner = True
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_ScannerCommu"), ex)
            close_scanner = True
        End Try
    End Function

    ''' <summary>
    ''' Fills placeholders in two passes: pass one reads column sFeldname of dtScans row iRow, pass
    ''' two only sees what pass one left and uses device parameters. Names neither pass resolves
    ''' come back lowercased in brackets, e.g. "[Foo]" becomes "[foo]".
    ''' </summary>
    Public Function get_ScannerVariable(sValue As String, ByVal dtScans As Data.DataTable, ByVal iRow As Integer, ByVal iCol As Integer, ByVal resetMemory As Boolean) As String
        ' Static local, so it lives on between calls on this instance until resetMemory replaces
        ' it.
        Static scanData As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim sScan As String
        Dim sFeldname As String
        Dim sLabel As String
        Dim bFound As Boolean

        Do
            sScan = Text.get_WertAusString(sValue, "[", "]", True)
            If sScan <> "" Then
                bFound = False
                sFeldname = sScan.Replace("[", "").ToLower()
                sFeldname = sFeldname.Replace("]", "")

                ' Skipped when there is no table, no such column, or iRow is past the last row.
                If Not dtScans Is Nothing AndAlso dtScans.Columns.Contains(sFeldname) AndAlso iRow < dtScans.Rows.Count Then
                    Dim tmp = dtScans.Rows(iRow)(sFeldname)
                    sValue = sValue.Replace(sScan, tmp.ToString)
                    bFound = True
                End If
                ' Unresolved tokens are hidden behind marker text so the next search no longer
                ' finds them and the loop can end; the markers become brackets again afterwards.
                If Not bFound Then sValue = sValue.Replace(sScan, "{{{VARSTART}}}" & sFeldname & "{{{VARSTOP}}}")
            End If
        Loop Until sScan = ""
        sValue = sValue.Replace("{{{VARSTART}}}", "[").Replace("{{{VARSTOP}}}", "]")
        If resetMemory Then
            scanData = New Dictionary(Of String, String)
        End If
        Do
            sScan = Text.get_WertAusString(sValue, "[", "]", True)
            If sScan <> "" Then
                bFound = False
                sFeldname = sScan.Replace("[", "").ToLower()
                sFeldname = sFeldname.Replace("]", "")

                ' Only row 0 asks the device; later rows use what row 0 stored, so row 0 must run
                ' first for those placeholders to resolve.
                If iRow = 0 Then
                    'first row
                    Dim fieldName As String = ""
                    ' Entries of the section named after the lowercased scanner profile are read
                    ' as key=value pairs ended by a pipe. For placeholder [Scan.Lot] (sFeldname
                    ' "scan.lot") an entry "type=field|name=lot|id=5" matches and device parameter
                    ' 5 is read; the entry's name must be lowercase, since only sFeldname is
                    ' lowercased.
                    Dim appSettings = CType(ConfigurationManager.GetSection("scanner/" & profile.sScanner.ToLower()), Specialized.NameValueCollection)
                    If appSettings IsNot Nothing Then
                        For j = 0 To appSettings.Count - 1
                            Dim trimmedEntry = appSettings(j) & "|"
                            If Text.get_WertAusString(trimmedEntry, "type=", "|") = "field" Then
                                If "scan." & Text.get_WertAusString(trimmedEntry, "name=", "|") = sFeldname Then
                                    fieldName = Text.get_WertAusString(trimmedEntry, "id=", "|")
                                    Exit For
                                End If
                            End If
                        Next j
                    End If
                    If fieldName <> "" Then
                        ' An id that is not a whole number makes CInt throw out of this method.
                        sLabel = objScanner.GetParam(CInt(fieldName))
                        ' Row 0 always uses the freshly read value, but only the first value per
                        ' name is stored, so later rows see that first value until memory is
                        ' reset.
                        If Not scanData.ContainsKey(sFeldname) Then scanData.Add(sFeldname, sLabel)
                        bFound = True
                    End If
                Else
                    If Not scanData Is Nothing Then
                        If scanData.ContainsKey(sFeldname) Then
                            sLabel = scanData(sFeldname)
                            bFound = True
                        Else
                            bFound = False
                        End If
                    End If
                End If
                If Not bFound Then sLabel = "{{{VARSTART}}}" & sFeldname & "{{{VARSTOP}}}"
                sValue = sValue.Replace(sScan, sLabel)
            End If
        Loop Until sScan = ""
        sValue = sValue.Replace("{{{VARSTART}}}", "[").Replace("{{{VARSTOP}}}", "]")

        Return sValue
    End Function

    ''' <summary>
    ''' Takes the first port name and drops its first three characters, e.g. "COM3" gives "3". An
    ''' empty list or empty first name throws the translated Err_ScannerPortNotConnected text; the
    ''' cursor is restored on both paths.
    ''' </summary>
    Public Function get_ScannerPort() As String
        Dim tmp As String
        Dim CursorStore As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Dim names() As String = objScanner.GetPortNames
        If names.Length > 0 Then
            If names(0) = String.Empty Then
                tmp = "Err_ScannerPortNotConnected"
            Else
                Cursor.Current = CursorStore
                Return names(0).Substring(3)
            End If
        Else
            tmp = "Err_ScannerPortNotConnected"
        End If

        Cursor.Current = CursorStore
        Throw New Exception(translate.GetString(tmp))
    End Function

    Public Function ClearData() As Boolean
        Return objScanner.ClearData()
    End Function
    Public Function ReadAll() As Boolean
        Return objScanner.ReadAll()
    End Function

    Public Function GetParam(ByVal Param As Integer) As String
        Return objScanner.GetParam(Param)
    End Function

    Public Function SetParam(ByVal Param As Integer, ByVal Wert As String) As Boolean
        Return objScanner.SetParam(Param, Wert)
    End Function

    Public Function SetMultParam(paramValues As Dictionary(Of Integer, String)) As Boolean
        Return objScanner.SetMultParam(paramValues)
    End Function

    Public Function pInhaltAll() As DataTable
        Return objScanner.pInhaltAll
    End Function

    Public Function GetTime() As Date
        Return objScanner.GetTime
    End Function
    Public Function SetTime(ByVal Datum As Date) As Boolean
        Return objScanner.SetTime(Datum)
    End Function

    Public Function SendFile(ByVal Source As String, ByVal Dest As String, ByVal Delete As Boolean) As Boolean
        ' After a successful send with Delete True, the local Source file is deleted too; a failed
        ' delete is ignored and the send result still returned.
        Dim tmp As Boolean = objScanner.SendFile(Source, Dest, Delete)
        If tmp And Delete Then
            Try
                System.IO.File.Delete(Source)
            Catch ex As Exception
            End Try
        End If
        Return tmp
    End Function

    Public Function GetFile(ByVal Source As String, ByVal Dest As String, ByVal Delete As Boolean) As Boolean
        Return objScanner.GetFile(Source, Dest, Delete)
    End Function

    ''' <summary>
    ''' A missing device counts as already closed.
    ''' </summary>
    Public Function CloseConn() As Boolean
        If objScanner Is Nothing Then
            Return True
        End If
        Return objScanner.CloseConn()
    End Function

    Public Sub New(ByVal Scanner As IScanner)
        objScanner = Scanner
    End Sub

    ''' <summary>
    ''' Parses text such as "databits=8,parity=Even,stopbits=1,dtr=true" into SerialParameters;
    ''' empty text returns Nothing. The appended comma terminates the last pair. Any parsing error
    ''' is rethrown as one translated Err_ScannerParam exception.
    ''' </summary>
    Private Function get_Param(ByVal sParam As String) As ScannerInterface.SerialParameters
        If sParam = String.Empty Then Return Nothing
        Dim objParam As New ScannerInterface.SerialParameters
        Try
            sParam = sParam & ","
            objParam.spDataBits = CInt(Val(Text.get_WertAusString(sParam, "databits=", ",", False)))
            ' Only the exact text "true" switches DTR or RTS on.
            objParam.spDTREnable = (Text.get_WertAusString(sParam, "dtr=", ",", False) = "true")
            objParam.spRTSEnable = (Text.get_WertAusString(sParam, "rts=", ",", False) = "true")
            objParam.spReadBufferSize = CInt(Val(Text.get_WertAusString(sParam, "buffer=", ",", False)))
            ' A value that reads as 0, e.g. buffer=0 or non-numeric text for which Val gives 0,
            ' becomes 4096, and likewise a zero timeout becomes 1000.
            If objParam.spReadBufferSize = 0 Then objParam.spReadBufferSize = 4096
            objParam.spReadTimeout = CInt(Val(Text.get_WertAusString(sParam, "timeout=", ",", False)))
            If objParam.spReadTimeout = 0 Then objParam.spReadTimeout = 1000
            ' Text not listed in these Select blocks leaves the field at its SerialParameters
            ' default.
            Select Case Text.get_WertAusString(sParam, "parity=", ",", False)
                Case "None"
                    objParam.spParityBit = ScannerInterface.SerialParameters.spParity.None
                Case "Even"
                    objParam.spParityBit = ScannerInterface.SerialParameters.spParity.Even
                Case "Mark"
                    objParam.spParityBit = ScannerInterface.SerialParameters.spParity.Mark
                Case "Odd"
                    objParam.spParityBit = ScannerInterface.SerialParameters.spParity.Odd
                Case "Space"
                    objParam.spParityBit = ScannerInterface.SerialParameters.spParity.Space
            End Select
            Select Case Text.get_WertAusString(sParam, "stopbits=", ",", False)
                Case "0"
                    objParam.spStopBitsKind = ScannerInterface.SerialParameters.spStopBits.None
                Case "1"
                    objParam.spStopBitsKind = ScannerInterface.SerialParameters.spStopBits.One
                Case "2"
                    objParam.spStopBitsKind = ScannerInterface.SerialParameters.spStopBits.Two
                Case "1.5"
                    objParam.spStopBitsKind = ScannerInterface.SerialParameters.spStopBits.OnePointFive
            End Select
            Select Case Text.get_WertAusString(sParam, "handshake=", ",", False)
                Case "None"
                    objParam.spHandshakeProtocol = ScannerInterface.SerialParameters.spHandshake.None
                Case "XonXoff"
                    objParam.spHandshakeProtocol = ScannerInterface.SerialParameters.spHandshake.XonXoff
                Case "Rts"
                    objParam.spHandshakeProtocol = ScannerInterface.SerialParameters.spHandshake.RequestToSend
                Case "RtsXonXoff"
                    objParam.spHandshakeProtocol = ScannerInterface.SerialParameters.spHandshake.RequestToSendXOnXOff
            End Select
        Catch ex As Exception
            Throw New Exception(translate.GetString("Err_ScannerParam"))
        End Try

        Return objParam
    End Function

End Class
