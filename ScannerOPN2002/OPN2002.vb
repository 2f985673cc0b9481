''' <summary>
''' Adapts a USB barcode reader, reached through the csp2 driver, to the CollectorAdapter contract.
''' Callers first set a port through Init or pComPort, and OpenConn then initialises the driver on
''' it. Parameter, time and debug members pass values to the driver, and most of them turn a
''' non-zero or negative driver result into a ScannerException through BestimmeException. Scans land
''' in the shared inhaltAll table, either on demand through ReadAll or via Polling: the driver then
''' calls pollingDelegateCaller, which reads, notifies delegates.PollingEvent and clears the device.
''' Each successful ReadAll empties the table before refilling it, so a consumer has to copy rows it
''' wants to keep.
''' </summary>
Public Class OPN2002
    Inherits ScannerInterface.CollectorAdapter

    ''' <summary>
    ''' Also used as a filter by GetPortNames, which keeps only ports whose description contains
    ''' this text.
    ''' </summary>
    Const DRIVER_NAME As String = "Opticon USB Code Reader"
    Dim debugging As Boolean = False
    ''' <summary>
    ''' "-1" marks a port that is not set. OpenConn refuses to start while the port holds this
    ''' value, and the pComPort setter falls back to it on invalid input.
    ''' </summary>
    Dim comPort As String = "-1"
    Dim baudRate As Integer = 9600
    Dim comParameter As ScannerInterface.SerialParameters = Nothing
    Dim inhalt(2) As String
    ''' <summary>
    ''' Holds the record count from the last pAnzahlSaetze read. ClearData resets it to 0 once the
    ''' device memory has been erased.
    ''' </summary>
    Dim anzahlSaetze As Integer = 0
    Dim wertOPN As String = Nothing
    ''' <summary>
    ''' -1 means no interval. The setter accepts only positive values or -1; the value is stored but
    ''' never passed to the driver.
    ''' </summary>
    Dim pollingIntervall As Integer = -1
    ''' <summary>
    ''' Created in the constructor with four columns. ReadAll fills it, and pInhaltAll exposes this
    ''' same instance rather than a copy.
    ''' </summary>
    Dim inhaltAll As DataTable = Nothing
    ''' <summary>
    ''' Comes from Init. pollingDelegateCaller raises PollingEvent on it after each successful read.
    ''' </summary>
    Dim delegates As ScannerInterface.IDelegates
    Dim dataI As Integer = 0

#Region "Opticon API"
    ''' <summary>
    ''' Only builds the exception and does not throw it; each caller writes Throw around the result.
    ''' Driver codes -1 to -4, -7 to -10, 2 and 5 get specific German messages, and any other code
    ''' gets a generic one. ReadAll reuses -10 for failed packets.
    ''' </summary>
    Private Function BestimmeException(ByVal errorCode As Integer) As ApplicationException
        Dim Fehler As ScannerInterface.ScannerException
        Select Case errorCode
            Case -1
                Fehler = New ScannerInterface.ScannerException("Es ist ein Kommunikationsfehler aufgetreten.")
            Case -2
                Fehler = New ScannerInterface.ScannerException("Ein Parameter war falsch.")
            Case -3
                Fehler = New ScannerInterface.ScannerException("Das Gerät ist in einem unbekannten Zustand.")
            Case -4
                Fehler = New ScannerInterface.ScannerException("Befehlsnummer war ungültig.")
            Case -7
                Fehler = New ScannerInterface.ScannerException("Der CRC-Check ist fehlgeschlagen.")
            Case -8
                Fehler = New ScannerInterface.ScannerException("Unerwartetes Zeichen empfangen.")
            Case -9
                Fehler = New ScannerInterface.ScannerException("Es ist ein unbekannter Fehler aufgetreten")
            Case -10
                Fehler = New ScannerInterface.ScannerException("LOW POWER")
            Case 2
                Fehler = New ScannerInterface.ScannerException("Datei wurde nicht gefunden.")
            Case 5
                Fehler = New ScannerInterface.ScannerException("Zugriff verweigert.")
            Case Else
                Fehler = New ScannerInterface.ScannerException("Unbekannter Fehlercode")
        End Select
        Return Fehler
    End Function
#End Region


#Region "Methods"
    ''' <summary>
    ''' Polling is switched off while packets are read so the callback cannot run again mid-read.
    ''' Device memory is cleared only after PollingEvent has seen the filled table, and only when
    ''' ReadAll returned True. A failed read leaves the data on the device for the next poll, and
    ''' polling is switched on again in any case; no exception goes back into the native callback.
    ''' </summary>
    Private Sub pollingDelegateCaller()
        Opticon.csp2.DisablePolling()
        Try
            ' AndAlso makes ReadAll run only when DataAvailable reports data. A negative code
            ' thrown by DataAvailable ends in the empty Catch below, just like a ReadAll failure.
            If (Me.DataAvailable() AndAlso Me.ReadAll()) Then
                Me.delegates.PollingEvent()
                Me.ClearData()
            End If
        Catch
        Finally
            Opticon.csp2.EnablePolling()
        End Try
    End Sub
    ''' <summary>
    ''' Turns each char into its two UTF-16 bytes in the machine's byte order. On a little-endian
    ''' machine "AB" becomes 41 00 42 00, so the output is always twice the string length, and an
    ''' empty string gives an empty array.
    ''' </summary>
    Private Function StringToBytes(ByVal wert As String) As Byte()
        Dim WertCharArray() As Char
        Dim WertByteArray1() As Byte
        Dim WertBytesArrayAusGet() As Byte
        Dim Fuellparameter As Integer

        WertCharArray = wert.ToCharArray
        ReDim WertByteArray1(2 * WertCharArray.Length - 1)
        For Fuellparameter = 0 To WertCharArray.Length - 1
            WertBytesArrayAusGet = BitConverter.GetBytes(WertCharArray(Fuellparameter))
            WertByteArray1(2 * Fuellparameter) = WertBytesArrayAusGet(0)
            WertByteArray1(2 * Fuellparameter + 1) = WertBytesArrayAusGet(1)
        Next
        Return WertByteArray1
    End Function
    ''' <summary>
    ''' Reverses StringToBytes by reading two bytes per char. A 32-byte buffer gives 16 chars, and
    ''' unused zero bytes come back as U+0000 chars. With an odd length the last byte is dropped;
    ''' for 5 bytes CInt(1.5) rounds to 2, so the third char stays U+0000.
    ''' </summary>
    Private Function BytesToString(ByVal bytes() As Byte) As String
        Dim WertCharArray() As Char
        Dim WertByteArray2() As Byte
        Dim CharAusBytes As Char
        ReDim WertCharArray(CInt(bytes.Length / 2 - 1))
        ReDim WertByteArray2(1)
        For i As Integer = 0 To bytes.Length - 2 Step 2
            System.Array.ConstrainedCopy(bytes, i, WertByteArray2, 0, 2)
            CharAusBytes = BitConverter.ToChar(WertByteArray2, 0)
            WertCharArray(CInt(i / 2)) = CharAusBytes
        Next
        Return New String(WertCharArray)
    End Function
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Only a zero driver result resets the cached count and dataI. Any other result leaves them
    ''' unchanged and returns False instead of throwing.
    ''' </summary>
    Public Overrides Function ClearData() As Boolean
        Dim zwErg As Integer
        zwErg = Opticon.csp2.ClearData
        If zwErg = 0 Then
            anzahlSaetze = 0
            dataI = 0
            Return True
        Else
            Return False
        End If
    End Function



    'http://www.opticon.com/download/OPN2002_Software_Interface_Manual.pdf
    Public Overrides Function CloseConn() As Boolean
        Dim zwErg As Integer
        zwErg = Opticon.csp2.Restore
        If zwErg = 0 Then
            Return True
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The driver result works three ways: a positive count means data is waiting, zero means none,
    ''' and a negative value is an error code that gets thrown.
    ''' </summary>
    Public Overrides Function DataAvailable() As Boolean
        Dim zwErg As Integer
        zwErg = Opticon.csp2.DataAvailable
        If zwErg > 0 Then
            Return True
        Else
            If zwErg = 0 Then
                Return False
            Else
                Throw BestimmeException(zwErg)
            End If
        End If
    End Function

    ''' <summary>
    ''' Every branch must leave zwErg at 0, or the mapped exception is thrown at the end. The
    ''' DEVICE_ID and DLL_VERSION branches force it to 0, so they never throw here.
    ''' </summary>
    Public Overrides Function GetParam(ByVal param As Integer) As String
        Dim zwErg As Integer = 0
        Dim wert As String = Nothing
        Select Case param
            Case ScannerInterface.ScParameter.DEVICE_ID
                ' ReadData is called before GetDeviceId; its result is overwritten straight away.
                zwErg = Opticon.csp2.ReadData
                Dim name As String = ""
                zwErg = Opticon.csp2.GetDeviceId(name)
                wert = name
                zwErg = 0
            Case ScannerInterface.ScParameter.DLL_VERSION
                Dim DLLVersion As New System.Text.StringBuilder
                ' The StringBuilder is passed with a stated capacity of 20. Any non-negative
                ' result counts as success.
                zwErg = Opticon.csp2.GetDllVersion(DLLVersion, 20)
                wert = DLLVersion.ToString
                If zwErg >= 0 Then zwErg = 0
            Case ScannerInterface.ScParameter.FIRMENWARE_VERSION
                Dim SoftwareVersion As New System.Text.StringBuilder
                ' If the driver fails, wert stays Nothing and the negative code is thrown below.
                zwErg = Opticon.csp2.GetSwVersion(SoftwareVersion, 9)
                If zwErg >= 0 Then
                    wert = SoftwareVersion.ToString
                    zwErg = 0
                End If
            Case 38
                'String
                Dim byteRueckgabewert(31) As Byte
                ' The 32-byte buffer matches the 32-byte limit that SetParam enforces for this
                ' parameter, so up to 16 chars come back.
                zwErg = Opticon.csp2.GetParam(38, byteRueckgabewert, byteRueckgabewert.Length)
                wert = Me.BytesToString(byteRueckgabewert).Trim
                'Sicherheitshalber auch nochmal alle \x00 herauslöschen, die am Ende noch übrig sind
                wert = wert.Replace(ChrW(0), "")
            Case 33
                Dim ByteArray(0 To 1023) As Byte
                zwErg = Opticon.csp2.GetParam(param, ByteArray, ByteArray.Length)
                ' Only the first four bytes are used, read in machine byte order. For example,
                ' bytes 07 00 00 00 give 7, which is reported as "0".
                Dim Wertantwort As Object = BitConverter.ToInt32(ByteArray, 0)
                If Wertantwort = 7 Then Wertantwort = 0 'Übersetzung der CodeId, die der Scanner liefert
                wert = Wertantwort.ToString
            Case Else
                'Integer als Byte-Array generell einlesen, Zahl umrechnen und danach in String
                Dim ByteArray(0 To 1023) As Byte
                'Es wird mit Sicherheitsabstang ein Byte-Array mit Länge 1024 angelegt, obwohl maximal mit 4 Byte gearbeitet wird (Größe 32 als Integer)
                zwErg = Opticon.csp2.GetParam(param, ByteArray, ByteArray.Length)
                'Erstmal alle rückerhaltenen Bytes auslesen, egal welches Format.
                Dim Wertantwort As Object = BitConverter.ToInt32(ByteArray, 0)
                'Danach alle Bytes in String umwandeln
                wert = Wertantwort.ToString
        End Select
        ' For the raw GetParam branches, any non-zero result, positive or negative, is treated as
        ' an error.
        If zwErg = 0 Then
            Return wert
        Else
            Throw Me.BestimmeException(zwErg)
        End If

    End Function

    Public Overrides Function OpenConn() As Boolean
        Dim zwErg As Integer
        Dim _comPort As String = Me.pComPort
        If Not _comPort = "-1" Then
            ' The port string is converted to an integer for the driver, so "3" is passed as 3.
            ' Any non-zero result is thrown as a mapped exception.
            zwErg = Opticon.csp2.Init(CInt(_comPort))
            If zwErg = 0 Then
                Return True
            Else
                Throw Me.BestimmeException(zwErg)
            End If
        Else
            Throw New ScannerInterface.EmptyParameterException("COM-Port nicht gesetzt")
        End If
    End Function

    ''' <summary>
    ''' Each read asks the device again through ReadData, so the cached anzahlSaetze is refreshed on
    ''' every access. A negative driver result is thrown, not cached.
    ''' </summary>
    Public Overrides ReadOnly Property pAnzahlSaetze() As Integer
        Get
            Dim anzahlSaetzeObj As Object
            anzahlSaetzeObj = Opticon.csp2.ReadData
            If anzahlSaetzeObj >= 0 Then
                anzahlSaetze = CInt(anzahlSaetzeObj)
            Else
                Throw BestimmeException(CInt(anzahlSaetzeObj))
            End If
            Return anzahlSaetze
        End Get
    End Property

    Public Overrides Property pComBaud() As Integer
        Get
            Return baudRate
        End Get
        Set(ByVal value As Integer)
            Dim baudRateOpticon As Integer
            ' Maps the baud rate to the driver's code. 9600 becomes 8, which BitConverter sends as
            ' the four bytes 08 00 00 00 through SetParam 13. Rates outside 300 to 19200 in the
            ' list throw before anything reaches the device.
            Select Case value
                Case 300
                    baudRateOpticon = 3
                Case 600
                    baudRateOpticon = 4
                Case 1200
                    baudRateOpticon = 5
                Case 2400
                    baudRateOpticon = 6
                Case 4800
                    baudRateOpticon = 7
                Case 9600
                    baudRateOpticon = 8
                Case 19200
                    baudRateOpticon = 9
                Case Else
                    Throw New ScannerInterface.WrongParameterException("Falsche Baud-Wert")
            End Select
            Dim zwErg As Integer
            Dim wert() As Byte = BitConverter.GetBytes(baudRateOpticon)
            zwErg = Opticon.csp2.SetParam(13, wert, wert.Length)
            If zwErg = 0 Then
                baudRate = value
            Else
                baudRate = value
            End If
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

    Public Overrides Property pComPort() As String
        Get
            Return comPort
        End Get
        Set(ByVal value As String)
            ' CInt accepts only numeric text; input such as "COM3" throws an InvalidCastException
            ' before this range check runs. Values from 1 to 255 are stored. Anything else, such
            ' as "0", resets the port to "-1" and then throws.
            If (CInt(value) > 0 And CInt(value) <= 255) Then
                comPort = value
            Else
                comPort = "-1"
                Throw New ScannerInterface.WrongParameterException("COM-Port ungültig")
            End If
        End Set
    End Property

    Public Overrides Property pDebugging() As Boolean
        Get
            Return debugging
        End Get
        Set(ByVal value As Boolean)
            Dim zwErg As Integer
            If value Then
                zwErg = Opticon.csp2.SetDebugMode(1)
            Else
                zwErg = Opticon.csp2.SetDebugMode(0)
            End If
            ' The field changes only when the driver accepts the mode, so pDebugging keeps the
            ' previous value after a failure.
            If zwErg < 0 Then
                Throw BestimmeException(zwErg)
            Else
                debugging = value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property pInhaltAll() As DataTable
        Get
            Return inhaltAll
        End Get
    End Property

    Public Overrides Function Polling(ByVal switch As Boolean) As Boolean
        Dim zwErg As Integer
        If switch Then
            ' The delegate is kept in the del field, not in a local variable, so the garbage
            ' collector does not reclaim it while the driver still holds the callback pointer.
            del = New Opticon.csp2.csp2CallBackFunction(AddressOf Me.pollingDelegateCaller)
            zwErg = Opticon.csp2.StartPolling(del)
            If zwErg = 0 Then
                Return True
            Else
                Throw BestimmeException(zwErg)
            End If
        Else
            ' The StopPolling result is not checked, so switching polling off always reports True.
            zwErg = Opticon.csp2.StopPolling()
            Return True
        End If
    End Function

    Public Overrides Property pPollingIntervall() As Integer
        'Opticon interessiert sich sowieso nicht für das Polling-Intervall, man muss selbst asynchron die Funktionen
        'aufrufen und beantwortet die Funktionen selber.
        Get
            Return pollingIntervall
        End Get
        Set(ByVal value As Integer)
            ' A value of 0 or a negative value other than -1 resets the interval to -1 before the
            ' exception is thrown.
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
            Dim ByteArray(0 To 1024) As Byte
            Dim zwErg As Integer
            ' The first read's result sets the array size: a result of n gives the n+1 slots 0..n.
            ' A second read then fills that array, and only the second result is checked for an
            ' error.
            zwErg = Opticon.csp2.ReadRawData(ByteArray, 1024)
            ReDim ByteArray(0 To zwErg)
            zwErg = Opticon.csp2.ReadRawData(ByteArray, ByteArray.Length)
            If zwErg < 0 Then
                Throw New ScannerInterface.ScannerException("Beim Auslesen der Rohdaten ist ein Fehler aufgetreten.")
            End If
            Return ByteArray
        End Get
    End Property

    Public Overrides Function ReadAll() As Boolean
        ' ReadData returns the number of stored packets. At 0 the method returns False and leaves
        ' the table's earlier rows in place.
        Dim anzahlverfuegbar As Integer = Opticon.csp2.ReadData
        Dim fehler As Boolean = False
        If anzahlverfuegbar > 0 Then
            Dim packet As Opticon.csp2.BarCodeDataPacket = Nothing
            Me.inhaltAll.Clear()
            For i As Integer = 0 To anzahlverfuegbar - 1
                Try
                    Dim dummy As Integer
                    ' A negative packet result is thrown as a ScannerException. The When filter
                    ' lets it pass through the Catch, so the loop ends with the table only partly
                    ' filled.
                    dummy = Opticon.csp2.GetPacket(packet, i)
                    If dummy < 0 Then Throw BestimmeException(dummy)
                    inhaltAll.Rows.Add(packet.dtTimestamp, packet.strBarData, packet.strId, comPort)
                Catch ex As Exception When Not TypeOf ex Is ScannerInterface.ScannerException 'Über einige Zeiten sind keine Daten vorhanden.
                    fehler = True
                    Dim timestampNeu As DateTime = New DateTime(2000, 1, 1, 12, 0, 0)
                    inhaltAll.Rows.Add(timestampNeu, packet.strBarData, packet.strId, comPort)
                End Try
            Next
            If fehler Then Throw BestimmeException(-10)
            Return True
        Else
            Return False
        End If
    End Function

    Public Overrides Function SetParam(ByVal param As Integer, ByVal wert As String) As Boolean
        Dim zwErg As Integer = 0
        Dim ByteArray As Byte()
        Dim WertInt32 As Integer
        ' Parameter 38 is sent as text. Every other parameter must parse as Int32, including
        ' DEFAULT_DEVICE, whose value is otherwise ignored, so non-numeric text throws a
        ' FormatException first. For example, "9600" becomes the four bytes 80 25 00 00 on a
        ' little-endian machine.
        If param = 38 Then
            ByteArray = StringToBytes(wert)
        Else
            WertInt32 = Int32.Parse(wert)
            ByteArray = BitConverter.GetBytes(WertInt32)
        End If
        Select Case param
            Case 38
                ' Two bytes per char means at most 16 characters fit into the 32-byte limit.
                If ByteArray.Length <= 4 * 8 Then
                    zwErg = Opticon.csp2.SetParam(38, ByteArray, ByteArray.Length)
                Else
                    Throw New ScannerInterface.WrongParameterException("Die Daten, die übergeben wurden, sind zu gross.")
                End If
            Case ScannerInterface.ScParameter.DEFAULT_DEVICE
                zwErg = Opticon.csp2.SetDefaults()
            Case Else
                zwErg = Opticon.csp2.SetParam(param, ByteArray, ByteArray.Length)
        End Select
        If zwErg = 0 Then
            Return True
        Else
            Throw Me.BestimmeException(zwErg)
        End If
    End Function

    Public Overrides Function SetTime(ByVal datum As Date) As Boolean
        Dim zwErg As Integer
        ' The date goes straight to the driver. Any non-zero result is thrown as a mapped
        ' exception.
        zwErg = Opticon.csp2.SetTime(datum)
        If zwErg = 0 Then
            Return True
        Else
            Throw BestimmeException(zwErg)
        End If
    End Function

    Private del As Opticon.csp2.csp2CallBackFunction

#End Region

#Region "Konstruktoren"
    Public Sub New()
        MyBase.New()
        Me.inhaltAll = New DataTable()
        ' The column order must match the argument order of Rows.Add in ReadAll: timestamp,
        ' barcode, code id, port.
        inhaltAll.Columns.Add("scan.timestamp", GetType(DateTime))
        inhaltAll.Columns.Add("scan.barcode", GetType(String))
        inhaltAll.Columns.Add("scan.codetype", GetType(String))
        inhaltAll.Columns.Add("scan.comport", GetType(String))
    End Sub
#End Region

    Public Overrides Function GetTime() As Date

        Dim zwErg As Integer
        Dim time As Date = Nothing
        ' time is returned only when the driver reports 0.
        zwErg = Opticon.csp2.GetTime(time)
        If zwErg = 0 Then
            Return time
        Else
            Throw Me.BestimmeException(zwErg)
        End If

    End Function

    Public Overrides Sub Init(ByVal comPort As String, ByVal baudRate As Integer, Optional ByVal delegates As ScannerInterface.IDelegates = Nothing, Optional ByVal serialPrameters As ScannerInterface.SerialParameters = Nothing)
        ' The field is set directly, not through pComBaud, so no SetParam call reaches the device
        ' here.
        Me.baudRate = 9600
        ' Goes through the pComPort setter, so an invalid port throws from Init and leaves comPort
        ' at "-1".
        Me.pComPort = comPort
        Me.delegates = delegates
    End Sub

    ''' <summary>
    ''' Parameters are applied in the dictionary's enumeration order. An exception from SetParam
    ''' stops the loop and leaves the earlier parameters already written to the device. An empty
    ''' dictionary is rejected.
    ''' </summary>
    Public Overrides Function SetMultParam(paramValues As Generic.Dictionary(Of Integer, String)) As Boolean
        If paramValues.Count > 0 Then
            Dim enumerator As Generic.Dictionary(Of Integer, String).Enumerator = paramValues.GetEnumerator
            Dim result As Boolean
            While enumerator.MoveNext
                result = Me.SetParam(enumerator.Current.Key, enumerator.Current.Value)
                If result = False Then
                    Return False
                End If
            End While
        Else
            Throw New ScannerInterface.WrongParameterException("Es wurden keine Parameter übergeben!")
        End If
        Return True
    End Function

    Public Overrides Function GetDriverName() As String
        Return DRIVER_NAME
    End Function

    'Ports sammeln. 
    Public Overrides Function GetPortNames() As String()
        Try
            'Local System
            Dim osSearcher As New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_SerialPort " & "WHERE ConfigManagerErrorCode = 0")
            Dim osCollection As System.Management.ManagementObjectCollection = osSearcher.Get()
            ' The array starts at the full port count and is cut to the matches afterwards. With
            ' three ports and one match it shrinks to length 1; with no matches, ReDim 0 To -1
            ' yields an empty array.
            Dim portnames(0 To osCollection.Count - 1) As String
            Dim i As Object = 0
            For Each portinfo As System.Management.ManagementObject In osCollection
                If portinfo("Description").ToString.Contains(Me.GetDriverName) Then 'Nach Opticon Portbeschreibung filtern
                    portnames(i) = portinfo("DeviceID").ToString
                    i = (i + 1)
                End If
            Next
            ReDim Preserve portnames(0 To i - 1)
            Return portnames
        Catch mgmtExc As System.Management.ManagementException
            ' WMI failures are wrapped so that callers only need to handle PortNotFoundException.
            Throw New ScannerInterface.PortNotFoundException("Ports konnten nicht ermittelt werden!", mgmtExc)
        End Try

    End Function

End Class
