Imports System.IO
Imports CS3000.Configuration
Imports CS3000.Data
Imports CS3000.Utilities

''' <summary>
''' The CS3000 is a USB storage device reached by its drive letter (the port). Its scans lie in
''' "Scanned Barcodes\BarcodeFile.txt", its settings in "Parameters\Config.txt": "Name=Value" lines
''' (DateStamp, DateFormat, TimeStamp, TimeFormat, CodeId, Separator) that tell how the scan lines are
''' built, and "ScanParam=number,value" lines, the parameters GetParam and SetParam read and write.
''' </summary>
Public Class CS3000
    Inherits ScannerInterface.CollectorAdapter

    Const DRIVER_NAME As String = "Motorola CS3000"
    Dim debugging As Boolean = False
    ''' <summary>
    ''' "-1" means no drive has been chosen. OpenConn refuses to run while comPort holds it, and the
    ''' pComPort setter falls back to it when a value is rejected.
    ''' </summary>
    Dim comPort As String = "-1"
    Dim baudRate As Integer = 0
    Dim comParameter As ScannerInterface.SerialParameters = Nothing
    Dim pollingIntervall As Integer = -1
    ''' <summary>
    ''' Holds the rows that ReadAll builds and that pInhaltAll and pAnzahlSaetze expose. It is
    ''' created once in the constructor and later only cleared, so callers can keep the same
    ''' instance.
    ''' </summary>
    Dim inhaltAll As DataTable = Nothing
    Dim delegates As ScannerInterface.IDelegates

    Public Sub New()
        MyBase.New()
        inhaltAll = New DataTable()
        ' ReadAll adds rows by position, so its Rows.Add arguments must keep this column order:
        ' timestamp, barcode, code type, drive letter, raw.
        inhaltAll.Columns.Add("scan.timestamp", GetType(DateTime))
        inhaltAll.Columns.Add("scan.barcode", GetType(String))
        inhaltAll.Columns.Add("scan.codetype", GetType(String))
        inhaltAll.Columns.Add("scan.comport", GetType(String))
        inhaltAll.Columns.Add("scan.raw", GetType(String))
    End Sub

    ''' <summary>
    ''' The drive of the letter; an environment variable SCANNER_DRIVE_letter names a folder that
    ''' stands for it where there is no such drive.
    ''' </summary>
    Private Function DriveRoot() As String
        ' For example, drive "E" reads SCANNER_DRIVE_E. If that variable is unset or empty, the
        ' result is "E:\".
        Dim folder As String = Environment.GetEnvironmentVariable("SCANNER_DRIVE_" & comPort)
        If Not String.IsNullOrEmpty(folder) Then Return folder
        Return comPort & ":\"
    End Function

    Private Function BarcodeFile() As String
        Return Path.Combine(DriveRoot(), "Scanned Barcodes", "BarcodeFile.txt")
    End Function

    Private Function ConfigFile() As String
        Return Path.Combine(DriveRoot(), "Parameters", "Config.txt")
    End Function

    Private Function ReadConfig() As IDictionary(Of String, Parameter)
        ' Config.txt is parsed again on every call, so ReadAll, GetParam and SetParam always see
        ' the file as it is now.
        Return New ConfigParser(New LineReader(ConfigFile())).Parse()
    End Function

    Private Shared Function Setting(cfg As IDictionary(Of String, Parameter), name As String, defaultValue As String) As String
        ' A setting that is present but empty counts as missing. For example, "Separator=" still
        ' gives ",".
        If cfg.ContainsKey(name) AndAlso cfg(name).Value <> "" Then Return cfg(name).Value
        Return defaultValue
    End Function

    ''' <summary>
    ''' Reads every scan line through BarcodeParser; without Config.txt the lines hold the barcode
    ''' alone, separated by ",". False when the device holds no scan.
    ''' </summary>
    Public Overrides Function ReadAll() As Boolean
        If Not File.Exists(BarcodeFile()) Then Return False
        Dim cfg As IDictionary(Of String, Parameter) = New Dictionary(Of String, Parameter)
        If File.Exists(ConfigFile()) Then cfg = ReadConfig()
        ' Each flag is on only for the exact value "1". The separator is the first character of
        ' its setting, so "Separator=;" gives ';'. TimeFormat and DateFormat go to BarcodeParser
        ' as they are.
        Dim parser As New BarcodeParser(Setting(cfg, "CodeId", "0") = "1", Setting(cfg, "TimeStamp", "0") = "1", Setting(cfg, "TimeFormat", ""),
                                        Setting(cfg, "DateStamp", "0") = "1", Setting(cfg, "DateFormat", ""), Setting(cfg, "Separator", ",")(0),
                                        New LineReader(BarcodeFile()))
        ' The table is emptied so that repeated reads do not pile up rows.
        inhaltAll.Clear()
        For Each r As DataRow In parser.Parse().Rows
            ' Values are copied by column name because the parser's table uses a different column
            ' order. The drive letter fills scan.comport.
            inhaltAll.Rows.Add(r("scan.timestamp"), r("scan.barcode"), r("scan.codetype"), comPort, r("scan.raw"))
        Next
        ' A barcode file that yields no lines also returns False.
        Return inhaltAll.Rows.Count > 0
    End Function

    Public Overrides Function ClearData() As Boolean
        ' A missing barcode file means there is nothing to clear, and that counts as success.
        If Not File.Exists(BarcodeFile()) Then Return True
        Dim writer As New LineWriter(BarcodeFile())
        ' The scans are cleared by writing an empty list of lines. Rows already loaded into
        ' inhaltAll stay until the next ReadAll.
        writer.Write(New List(Of String))
        Return True
    End Function

    Public Overrides Function GetParam(ByVal param As Integer) As String
        Dim cfg As IDictionary(Of String, Parameter) = ReadConfig()
        ' Parameters are keyed by their number as text, so parameter 12 is looked up under "12".
        If Not cfg.ContainsKey(param.ToString()) Then Throw New ScannerInterface.WrongParameterException("Parameter " & param & " ist nicht bekannt.")
        Return cfg(param.ToString()).Value
    End Function

    ''' <summary>
    ''' Writes the parameter into Config.txt; an unknown number is added as a new ScanParam line.
    ''' </summary>
    Public Overrides Function SetParam(ByVal param As Integer, ByVal wert As String) As Boolean
        Dim cfg As IDictionary(Of String, Parameter) = ReadConfig()
        If cfg.ContainsKey(param.ToString()) Then
            cfg(param.ToString()).Value = wert
        Else
            ' For parameter 7 with value "1", this adds Parameter("ScanParam", "1", "7,").
            cfg.Add(param.ToString(), New Parameter("ScanParam", wert, param & ","))
        End If
        ' The whole Config.txt is written back from every parsed entry, including the Name=Value
        ' settings that ReadAll uses.
        Dim writer As New ConfigWriter(New LineWriter(ConfigFile()))
        writer.Configuration = cfg.Values
        writer.WriteConfig()
        Return True
    End Function

    Public Overrides Function SetMultParam(paramValues As Generic.Dictionary(Of Integer, String)) As Boolean
        ' Each entry goes through SetParam on its own, so Config.txt is read and rewritten once
        ' per entry. If one entry throws, the entries before it are already written.
        If paramValues.Count = 0 Then Throw New ScannerInterface.WrongParameterException("Es wurden keine Parameter übergeben!")
        For Each p As KeyValuePair(Of Integer, String) In paramValues
            If Not Me.SetParam(p.Key, p.Value) Then Return False
        Next
        Return True
    End Function

    Public Overrides Function OpenConn() As Boolean
        ' The drive letter is checked before the drive or its substitute folder is looked up, so
        ' an unset drive gives EmptyParameterException, not a not-found error.
        If comPort = "-1" Then Throw New ScannerInterface.EmptyParameterException("Laufwerk nicht gesetzt")
        If Not Directory.Exists(DriveRoot()) Then Throw New ScannerInterface.ScannerException("Laufwerk " & comPort & ": wurde nicht gefunden.")
        Return True
    End Function

    Public Overrides Function CloseConn() As Boolean
        ' No connection is held open, because every operation opens its files by itself.
        Return True
    End Function

    Public Overrides Function DataAvailable() As Boolean
        ' An existing but empty barcode file reports no data.
        Return File.Exists(BarcodeFile()) AndAlso New FileInfo(BarcodeFile()).Length > 0
    End Function

    Public Overrides Sub Init(ByVal comPort As String, ByVal baudRate As Integer, Optional ByVal delegates As ScannerInterface.IDelegates = Nothing, Optional ByVal serialPrameters As ScannerInterface.SerialParameters = Nothing)
        ' Setting the port through the property validates it. An invalid letter throws here,
        ' before baudRate and delegates are assigned.
        Me.pComPort = comPort
        Me.baudRate = baudRate
        Me.delegates = delegates
    End Sub

    Public Overrides Property pComPort() As String
        Get
            Return comPort
        End Get
        Set(ByVal value As String)
            ' A drive letter A to Z.
            If value IsNot Nothing AndAlso value.Length = 1 AndAlso Char.IsLetter(value(0)) Then
                comPort = value.ToUpper()
            Else
                comPort = "-1"
                Throw New ScannerInterface.WrongParameterException("Laufwerk ungültig")
            End If
        End Set
    End Property

    Public Overrides Property pComBaud() As Integer
        Get
            Return baudRate
        End Get
        Set(ByVal value As Integer)
            baudRate = value
        End Set
    End Property

    Public Overrides Property pComParameter() As ScannerInterface.SerialParameters
        Get
            Return comParameter
        End Get
        Set(ByVal value As ScannerInterface.SerialParameters)
            comParameter = value
        End Set
    End Property

    Public Overrides Property pDebugging() As Boolean
        Get
            Return debugging
        End Get
        Set(ByVal value As Boolean)
            debugging = value
        End Set
    End Property

    Public Overrides ReadOnly Property pAnzahlSaetze() As Integer
        Get
            Return inhaltAll.Rows.Count
        End Get
    End Property

    Public Overrides ReadOnly Property pInhaltAll() As DataTable
        Get
            Return inhaltAll
        End Get
    End Property

    Public Overrides Function Polling(ByVal switch As Boolean) As Boolean
        Throw New ScannerInterface.ScannerException("Funktion steht nicht zur Verfügung.")
    End Function

    Public Overrides Property pPollingIntervall() As Integer
        Get
            Return pollingIntervall
        End Get
        Set(ByVal value As Integer)
            ' Accepts any positive value, or -1 to mean no interval. For example, 0 or -5 resets
            ' the field to -1 and then throws.
            If value > 0 Or value = -1 Then
                pollingIntervall = value
            Else
                pollingIntervall = -1
                Throw New ScannerInterface.WrongParameterException("Das Intervall ist zu kurz.")
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property pRawData() As Byte()
        Get
            Throw New ScannerInterface.ScannerException("Funktion steht nicht zur Verfügung.")
        End Get
    End Property

    ' The scanner's clock is not reached over its drive.
    Public Overrides Function SetTime(ByVal datum As Date) As Boolean
        Return False
    End Function

    Public Overrides Function GetTime() As Date
        Throw New ScannerInterface.ScannerException("Funktion steht nicht zur Verfügung.")
    End Function

    Public Overrides Function GetDriverName() As String
        Return DRIVER_NAME
    End Function

    ' A drive is picked by its letter, not found by a port search.
    Public Overrides Function GetPortNames() As String()
        ' Always throws, so callers must supply the drive letter through pComPort or Init.
        Throw New ScannerInterface.PortNotFoundException("Err_ScannerPortNotSupported")
    End Function

End Class
