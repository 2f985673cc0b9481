Imports ScannerInterface

''' <summary>
''' The driver of the Cipherlab 8xxx: the commands R (read: one line per stored scan, then OVER),
''' D (delete: ACK, or NAK when it fails) and L (NOFILE when no scan is stored), whose replies
''' ByteParser recognises. A scan line reads "yyyy-MM-dd HH:mm:ss;code type;barcode"; a line
''' without those three parts is taken as a barcode alone.
''' </summary>
Partial Public Class CLABBARCODESCANNER
    Implements IScanner

    Const DRIVER_NAME As String = "Cipherlab 8xxx"
    Private delegates As IDelegates
    Private pollingIntervall As Integer = -1
    Private rawData() As Byte = New Byte() {}
    Private inhaltAll As DataTable = NewTable()

    Private Shared Function NewTable() As DataTable
        Dim table As New DataTable()
        table.Columns.Add("scan.timestamp", GetType(DateTime))
        table.Columns.Add("scan.barcode", GetType(String))
        table.Columns.Add("scan.codetype", GetType(String))
        table.Columns.Add("scan.comport", GetType(String))
        Return table
    End Function

    ''' <summary>
    ''' Feeds the line and its carriage return to ByteParser: Unrecognized for a data line.
    ''' </summary>
    Private Function ParseReply(ByVal line As String) As Responses
        Dim parser As New ByteParser
        For Each b As Byte In port.Encoding.GetBytes(line & vbCr)
            If parser.ParseByte(b) Then Exit For
        Next
        Return parser.Response
    End Function

    Public Sub Init(ByVal comPort As String, ByVal baudRate As Integer, Optional ByVal delegates As IDelegates = Nothing, Optional ByVal serialPrameters As SerialParameters = Nothing) Implements IScanner.Init
        Me.pComPort = comPort
        If baudRate > 0 Then Me.baudRate = baudRate
        Me.delegates = delegates
        Me.comParameter = serialPrameters
    End Sub

    Public Function OpenConn() As Boolean Implements IScanner.OpenConn
        If comPort = "-1" Then Throw New EmptyParameterException("COM-Port nicht gesetzt")
        Try
            Return OpenPort()
        Catch ex As Exception
            Throw New ScannerException("COM-Port " & comPort & " konnte nicht geöffnet werden", ex)
        End Try
    End Function

    Public Function CloseConn() As Boolean Implements IScanner.CloseConn
        Return ClosePort()
    End Function

    ''' <summary>
    ''' Fills pInhaltAll with the stored scans; True once the cradle has sent them all (OVER), False
    ''' when it refuses (NAK).
    ''' </summary>
    Public Function ReadAll() As Boolean Implements IScanner.ReadAll
        Dim raw As New List(Of Byte)
        SendCommand("R")
        inhaltAll.Clear()
        Do
            Dim line As String = ReadLine()
            raw.AddRange(port.Encoding.GetBytes(line & vbCr))
            Select Case ParseReply(line)
                Case Responses.Over, Responses.Ack, Responses.Nofile
                    Exit Do
                Case Responses.Nak
                    rawData = raw.ToArray()
                    Return False
                Case Else
                    Dim parts() As String = line.Split(New Char() {";"c}, 3)
                    If parts.Length = 3 Then
                        inhaltAll.Rows.Add(DateTime.ParseExact(parts(0), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture), parts(2), parts(1), comPort)
                    Else
                        inhaltAll.Rows.Add(DBNull.Value, line, "", comPort)
                    End If
            End Select
        Loop
        rawData = raw.ToArray()
        Return True
    End Function

    Public Function ClearData() As Boolean Implements IScanner.ClearData
        SendCommand("D")
        Return ParseReply(ReadLine()) = Responses.Ack
    End Function

    Public Function DataAvailable() As Boolean Implements IScanner.DataAvailable
        SendCommand("L")
        Dim reply As Responses = ParseReply(ReadLine())
        Return reply = Responses.Nak OrElse reply = Responses.Ack
    End Function

    Public ReadOnly Property pInhaltAll() As DataTable Implements IScanner.pInhaltAll
        Get
            Return inhaltAll
        End Get
    End Property

    Public ReadOnly Property pAnzahlSaetze() As Integer Implements IScanner.pAnzahlSaetze
        Get
            Return inhaltAll.Rows.Count
        End Get
    End Property

    Public ReadOnly Property pRawData() As Byte() Implements IScanner.pRawData
        Get
            Return rawData
        End Get
    End Property

    Public Property pComPort() As String Implements IScanner.pComPort
        Get
            Return comPort
        End Get
        Set(ByVal value As String)
            ' As the other collectors: 1 to 255, else the port is reset to "-1" and refused.
            If IsNumeric(value) AndAlso CInt(value) > 0 AndAlso CInt(value) <= 255 Then
                comPort = value
            Else
                comPort = "-1"
                Throw New WrongParameterException("COM-Port ungültig")
            End If
        End Set
    End Property

    Public Property pComBaud() As Integer Implements IScanner.pComBaud
        Get
            Return baudRate
        End Get
        Set(ByVal value As Integer)
            baudRate = value
            If port IsNot Nothing Then port.BaudRate = value
        End Set
    End Property

    Public Property pComParameter() As SerialParameters Implements IScanner.pComParameter
        Get
            Return comParameter
        End Get
        Set(ByVal value As SerialParameters)
            comParameter = value
        End Set
    End Property

    Public Property pDebugging() As Boolean Implements IScanner.pDebugging
        Get
            Return debugging
        End Get
        Set(ByVal value As Boolean)
            debugging = value
        End Set
    End Property

    Public Property pPollingIntervall() As Integer Implements IScanner.pPollingIntervall
        Get
            Return pollingIntervall
        End Get
        Set(ByVal value As Integer)
            pollingIntervall = value
        End Set
    End Property

    ''' <summary>
    ''' A collector keeps no file suffix.
    ''' </summary>
    Public Property pSuffix() As String Implements IScanner.pSuffix
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The cradle sends only when asked, so there is no automatic retrieval.
    ''' </summary>
    Public Function Polling(ByVal switch As Boolean) As Boolean Implements IScanner.Polling
        Return False
    End Function

    ''' <summary>
    ''' The commands R, D and L carry no files, parameters or clock: these report failure.
    ''' </summary>
    Public Function SendFile(ByVal quellPfad As String, ByVal zielPfad As String, ByVal Delete As Boolean) As Boolean Implements IScanner.SendFile
        Return False
    End Function

    Public Function GetFile(ByVal quellPfad As String, ByVal zielPfad As String, ByVal delete As Boolean) As Boolean Implements IScanner.GetFile
        Return False
    End Function

    Public Function SetParam(ByVal param As Integer, ByVal wert As String) As Boolean Implements IScanner.SetParam
        Return False
    End Function

    Public Function SetMultParam(ByVal paramValues As Dictionary(Of Integer, String)) As Boolean Implements IScanner.SetMultParam
        Return False
    End Function

    Public Function GetParam(ByVal param As Integer) As String Implements IScanner.GetParam
        Throw New WrongParameterException("Parameter " & param & " wird vom Scanner nicht unterstützt")
    End Function

    Public Function SetTime(ByVal datum As Date) As Boolean Implements IScanner.SetTime
        Return False
    End Function

    Public Function GetTime() As Date Implements IScanner.GetTime
        Throw New ScannerException("Die Uhr des Scanners kann nicht gelesen werden")
    End Function

    Public Function GetDriverName() As String Implements IScanner.GetDriverName
        Return DRIVER_NAME
    End Function

    Public Function GetPortNames() As String() Implements IScanner.GetPortNames
        ' Only COMn names: the program takes the number after "COM" (Scanner.get_ScannerPort); other
        ' systems' device names (/dev/ttyS0) give no port number, so none is detected there.
        Return Array.FindAll(System.IO.Ports.SerialPort.GetPortNames(), Function(n) n.StartsWith("COM"))
    End Function

End Class
