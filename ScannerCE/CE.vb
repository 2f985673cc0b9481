' Adapts a handheld running Windows CE, reached through the OpenNETCF RAPI desktop library, to the
' TerminalAdapter contract. ReadAll copies the bookings file and the upload-folder files from six
' fixed device locations into a local temp folder. It normalises each line through checkAufbau and
' loads the lines into the inhaltAll table, which pInhaltAll and pAnzahlSaetze expose. ClearData
' deletes those same device files, so ReadAll has to run first if the data is to be kept. GetFile
' and SendFile move wildcard-matched files either way. Every device operation shares the single
' myRapi session, connects on demand and disconnects after an error.
Imports ScannerInterface
Imports OpenNETCF.Desktop.Communication
Imports System.IO
Imports System.Data
Imports System.Threading
Imports Logging

''' <summary>
''' One RAPI session and one result table live for the life of each instance; members tied to serial
''' ports, polling or the device clock either throw ScannerException or return a fixed value.
''' </summary>
Public Class CE
    Inherits TerminalAdapter

    ''' <summary>
    ''' The logger is resolved from the manager's singleton instance and keyed to the runtime type,
    ''' so every log line below carries the concrete class name.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    ''' <summary>
    ''' Created once in the constructor and reused by every transfer method; a connection opened by
    ''' one call stays open for the next until an error path calls Disconnect.
    ''' </summary>
    Private myRapi As RAPI
    Private debugging As Boolean = False
    Private pollingIntervall As Integer = -1
    ''' <summary>
    ''' Result table filled by ReadAll and handed out directly by pInhaltAll, so callers see later
    ''' Clear and Add calls on the same object.
    ''' </summary>
    Private inhaltAll As System.Data.DataTable = Nothing

    ''' <summary>
    ''' The three base folders searched for the bookings file; the upload subfolders of each are
    ''' written out literally in the Choose lists of ClearData and ReadAll.
    ''' </summary>
    Private Const CEBOOKING_PATH = "My Documents\pdaControl\"
    Private Const CEBOOKING_FILE = "bookings.csv"
    Private Const CEBOOKING_PATH2 = "Application\pdaControl\"
    Private Const CEBOOKING_PATH3 = "Backup\my documents\pdaControl\"
    ''' <summary>
    ''' Number of free text columns after barcode and timestamp; ReadAll caps the fields it copies
    ''' per line at this value plus one.
    ''' </summary>
    Private Const ANZAHL_FELDER = 30

#Region "Fehlerbehandlung"


    ''' <summary>
    ''' Zero and negative values are device status codes; only the nonzero ones are mapped to
    ''' exceptions by BestimmeException.
    ''' </summary>
    Private Const STATUS_OK As Integer = 0
    Private Const COMMUNICATIONS_ERROR As Integer = -1
    Private Const BAD_PARAM As Integer = -2
    Private Const SETUP_ERROR As Integer = -3
    Private Const INVALID_COMMAND_NUMBER As Integer = -4
    Private Const COMMAND_LRC_ERROR As Integer = -7
    Private Const RECEIVED_CHARACTER_ERROR As Integer = -8
    Private Const GENERAL_ERROR As Integer = -9

    ''' <summary>
    ''' Positive codes share the same Select Case in BestimmeException as the negative status codes
    ''' above.
    ''' </summary>
    Private Const FILE_NOT_FOUND As Integer = &H2
    Private Const ACCESS_DENIED As Integer = &H5


    ''' <summary>
    ''' Returns, but does not throw, a ScannerException with a German message for the given code;
    ''' callers throw it themselves. Any unlisted code, STATUS_OK included, yields the generic
    ''' unknown-code message.
    ''' </summary>
    Private Function BestimmeException(ByVal errorCode As Integer) As System.ApplicationException
        Select Case errorCode
            Case COMMUNICATIONS_ERROR
                Return New ScannerInterface.ScannerException("Es ist ein Kommunikationsfehler aufgetreten.")
            Case BAD_PARAM
                Return New ScannerInterface.ScannerException("Ein Parameter war falsch.")
            Case SETUP_ERROR
                Return New ScannerInterface.ScannerException("Das Gerät ist in einem unbekannten Zustand.")
            Case INVALID_COMMAND_NUMBER
                Return New ScannerInterface.ScannerException("Befehlsnummer war ungültig.")
            Case COMMAND_LRC_ERROR
                Return New ScannerInterface.ScannerException("Der CRC-Check ist fehlgeschlagen.")
            Case RECEIVED_CHARACTER_ERROR
                Return New ScannerInterface.ScannerException("Unerwartetes Zeichen empfangen.")
            Case GENERAL_ERROR
                Return New ScannerInterface.ScannerException("Es ist ein unbekannter Fehler aufgetreten")
            Case FILE_NOT_FOUND
                Return New ScannerInterface.ScannerException("Datei wurde nicht gefunden.")
            Case ACCESS_DENIED
                Return New ScannerInterface.ScannerException("Zugriff verweigert.")
            Case Else
                Return New ScannerInterface.ScannerException("Unbekannter Fehlercode")
        End Select
    End Function


#End Region

    ''' <summary>
    ''' Fails with ScannerException when the RAPI object cannot be created, before the table exists,
    ''' so no half-built instance escapes.
    ''' </summary>
    Public Sub New()
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "NEW START")
        Try
            myRapi = New RAPI()
        Catch ex As Exception

            Throw New ScannerInterface.ScannerException("Scanner kann nicht initialisiert werden, da weder MS ActiveSync noch" & vbCrLf & "das Windows Mobile Gerätecenter installiert ist.")
        End Try
        'Anlegen der internen Tabelle
        inhaltAll = New DataTable
        ' Column order is relied on by ReadAll: index 0 barcode, index 1 timestamp, then
        ' scan.field1 to scan.field30 at indexes 2 to 31, making 32 columns.
        inhaltAll.Columns.Add("scan.barcode", GetType(String))
        inhaltAll.Columns.Add("scan.timestamp", GetType(DateTime))
        For i As Integer = 1 To ANZAHL_FELDER
            inhaltAll.Columns.Add("scan.field" & i.ToString(), GetType(String))
        Next
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "NEW ENDE")
    End Sub

    ''' <summary>
    ''' Deletes the bookings file in the three base folders and every file in the three upload
    ''' folders. It returns True when no device is present or no connection comes up, because
    ''' nothing is attempted then. It returns False only after an exception, having first
    ''' disconnected.
    ''' </summary>
    Public Overrides Function ClearData() As Boolean
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CLEARDATA START")
        Try
            ' A connection is attempted only when a device is present and not already connected.
            If myRapi.DevicePresent = True Then
                If Not myRapi.Connected Then
                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CLEARDATA CONNECT")
                    myRapi.Connect(False, -1)
                End If
            End If
            ' Connect is called without waiting for initialisation, so this one-second pause gives
            ' the link time to come up before Connected is tested.
            Thread.Sleep(1000)

            If myRapi.Connected = True Then
                'CE Files löschen
                For i As Integer = 1 To 6
                    ' Choose is 1-based: i = 1 to 3 pick the three base folders with the bookings
                    ' file name, and i = 4 to 6 pick the upload subfolders with the pattern *.*.
                    Dim my_path As String = Microsoft.VisualBasic.Choose(i, CEBOOKING_PATH, CEBOOKING_PATH2, CEBOOKING_PATH3, "My Documents\pdaControl\upload\", "Application\pdaControl\upload\", "Backup\my documents\pdaControl\upload\").ToString()
                    Dim my_file As String = Microsoft.VisualBasic.Choose(i, CEBOOKING_FILE, CEBOOKING_FILE, CEBOOKING_FILE, "*.*", "*.*", "*.*").ToString()

                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CLEARDATA ENUM " & my_path & my_file)
                    ' EnumFiles takes the folder plus a file name or wildcard pattern; a Nothing
                    ' result is skipped below.
                    Dim deviceFiles As FileList = myRapi.EnumFiles(my_path & my_file)
                    If Not (deviceFiles Is Nothing) Then
                        For j As Integer = 0 To deviceFiles.Count - 1
                            ' The name test is case-insensitive for the base folders; in an upload
                            ' folder every entry the pattern matched is taken.
                            If deviceFiles(j).FileName.ToLower = CEBOOKING_FILE.ToLower Or my_path.IndexOf("upload\") <> -1 Then
                                Dim my_file2 As String = deviceFiles(j).FileName
                                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CLEARDATA DELETE " & my_path & "\" & my_file2)
                                ' One failed delete jumps to the catch, so files not yet reached
                                ' in this and later folders are left on the device.
                                myRapi.DeleteDeviceFile(my_path & "\" & my_file2)
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            ' The one-second wait is skipped here; the error is logged, the connection dropped
            ' after a short pause, and False returned.
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "***ERROR*** CLEARDATA:" & ex.Message)
            Thread.Sleep(500)
            myRapi.Disconnect()
            Return False
        End Try
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CLEARDATA END")

        Return True
    End Function

    Public Overrides Function CloseConn() As Boolean
        Try
            Return True
        Catch ex As Exception
            Throw New ScannerInterface.ScannerException("Beim Schliessen der Verbindung ist ein Fehler aufgetreten", ex)
        End Try
    End Function

    ''' <summary>
    ''' The device is read in one pass by ReadAll rather than polled, so this member always throws.
    ''' </summary>
    Public Overrides Function DataAvailable() As Boolean
        Throw New ScannerInterface.ScannerException("Funktion DataAvailable steht bei diesem Scanner nicht zur Verfügung.")
    End Function

    ''' <summary>
    ''' Only parameter 1002 is known and returns a fixed 16-character string; every other number
    ''' ends in the BAD_PARAM exception.
    ''' </summary>
    Public Overrides Function GetParam(ByVal param As Integer) As String
        Dim statuscode As Integer = STATUS_OK

        Dim paramValue As String = Nothing
        Select Case param
            Case 1002

                paramValue = "000000000000CETE"

            Case Else


                statuscode = BAD_PARAM

        End Select

        If statuscode <> STATUS_OK Then
            Throw BestimmeException(statuscode)
        End If

        Return paramValue
    End Function

    Public Overrides Function OpenConn() As Boolean
        Return True

    End Function

    Public Overrides ReadOnly Property pAnzahlSaetze() As Integer
        Get
            Return inhaltAll.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' The setter stores the flag when errorCode is zero, its default value, and throws the mapped
    ''' exception otherwise.
    ''' </summary>
    Public Overrides Property pDebugging() As Boolean
        Get
            Return debugging
        End Get
        Set(ByVal value As Boolean)
            Dim errorCode As Integer
            Dim paramValue As String

            If (value = True) Then
                paramValue = "1"
            Else
                paramValue = "0"
            End If

            If Not (errorCode = 0) Then
                Throw BestimmeException(errorCode)
            Else
                debugging = value
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property pInhaltAll() As System.Data.DataTable
        Get
            Return inhaltAll
        End Get
    End Property

    Public Overrides Function Polling(ByVal switch As Boolean) As Boolean
        Throw New ScannerInterface.ScannerException("Funktion steht nicht zur Verfügung.")
    End Function

    ''' <summary>
    ''' Stored and returned only; no code in this class reads it.
    ''' </summary>
    Public Overrides Property pPollingIntervall() As Integer
        Get
            Return pollingIntervall
        End Get
        Set(ByVal value As Integer)
            ' Accepts any positive value or -1. For example, 0 or -5 resets the field to -1 and
            ' then throws WrongParameterException.
            If (value > 0 Or value = -1) Then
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

    ''' <summary>
    ''' Fills inhaltAll from the device. It returns True once at least one file has been read to the
    ''' end, and False when no file was read or any error occurs. The table is cleared first, so
    ''' rows from all six locations collect within one call, while rows from earlier calls are
    ''' dropped.
    ''' </summary>
    Public Overrides Function ReadAll() As Boolean
        Dim result As Boolean = False
        Dim funktion = "Start"

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL")
        Try
            Dim sr As StreamReader
            Dim sValue, Path, sTmp As String

            ' Local staging folder under the user's local application data; it is created if
            ' missing, and each device file is copied here before it is parsed.
            Path = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ixsaNia\RALMETEC\tmp\"
            funktion = "INIT"
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL " & funktion)
            ' Cleared before the connection check, so a failed or device-less call leaves the
            ' table empty.
            inhaltAll.Clear()
            If Not Directory.Exists(Path) Then
                Directory.CreateDirectory(Path)
            End If

            If myRapi.DevicePresent = True Then
                If Not myRapi.Connected Then
                    funktion = "Connect"
                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL " & funktion)
                    myRapi.Connect(False, -1)
                End If
            End If
            ' Same pause as in ClearData; the per-folder check below then skips every folder while
            ' no connection exists.
            Thread.Sleep(1000)
            For i As Integer = 1 To 6
                ' Same six folder and pattern pairs as ClearData, in the same order.
                Dim my_path As String = Microsoft.VisualBasic.Choose(i, CEBOOKING_PATH, CEBOOKING_PATH2, CEBOOKING_PATH3, "My Documents\pdaControl\upload\", "Application\pdaControl\upload\", "Backup\my documents\pdaControl\upload\").ToString()
                Dim my_file As String = Microsoft.VisualBasic.Choose(i, CEBOOKING_FILE, CEBOOKING_FILE, CEBOOKING_FILE, "*.*", "*.*", "*.*").ToString()

                If myRapi.DevicePresent = True AndAlso myRapi.Connected = True Then
                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL ENUM " & my_path & my_file)
                    Dim deviceFiles As FileList = myRapi.EnumFiles(my_path & my_file)
                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL ENUM END")
                    Thread.Sleep(100)
                    If Not (deviceFiles Is Nothing) Then
                        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL ENUM Filescount=" & deviceFiles.Count.ToString)
                        For j As Integer = 0 To deviceFiles.Count - 1
                            ' Same selection rule as ClearData: the bookings file by name in the
                            ' base folders, anything matched in the upload folders.
                            If deviceFiles(j).FileName.ToLower = CEBOOKING_FILE.ToLower Or my_path.IndexOf("upload\") <> -1 Then
                                Dim my_file2 As String = deviceFiles(j).FileName
                                funktion = "COPY"
                                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL " & funktion)
                                ' The local copy keeps the device file name and overwrites an
                                ' earlier copy of the same name; it is parsed completely before
                                ' the next copy is made.
                                myRapi.CopyFileFromDevice(Path & my_file2, my_path & "\" & my_file2, True)

                                ' Read with the system's default ANSI code page.
                                sr = New System.IO.StreamReader(Path & my_file2, System.Text.Encoding.Default)
                                Try
                                    funktion = "FILE READLine"
                                    ' The first line is read and logged but never added, so it is
                                    ' treated as a header.
                                    sTmp = sr.ReadLine()
                                    logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL DATA:<" & sTmp & "<")

                                    Do
                                        ' Einlesen einer Zeile aus der Quelldatei
                                        sTmp = sr.ReadLine()
                                        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "READALL DATA:<" & sTmp & "<")

                                        ' The final ReadLine returns Nothing, which ends the loop
                                        ' without adding a row.
                                        If sTmp IsNot Nothing Then
                                            funktion = "FILE READ Check"
                                            Dim row As DataRow = inhaltAll.NewRow
                                            ' checkAufbau returns the line with a DD.MM.YYYY
                                            ' timestamp as its first semicolon-separated field, so
                                            ' ss(0) goes to the timestamp column.
                                            sValue = checkAufbau(sTmp)
                                            Dim ss() As String = sValue.Split(";"c)
                                            Dim count As Integer = ss.Length
                                            ' Caps the copied fields at 31. For example, a line
                                            ' split into 40 parts fills timestamp and field1 to
                                            ' field30, and parts 32 to 40 are dropped.
                                            If (count > ANZAHL_FELDER + 1) Then
                                                count = ANZAHL_FELDER + 1
                                            End If
                                            ' The barcode column holds the whole normalised line,
                                            ' not a single field.
                                            row(0) = sValue
                                            For k As Integer = 0 To count - 1
                                                ' Column k + 1 takes ss(k), so ss(0) lands in the
                                                ' DateTime column and ss(1) onward in scan.field1
                                                ' onward.
                                                row(k + 1) = ss(k)
                                            Next
                                            inhaltAll.Rows.Add(row)
                                        End If
                                    Loop While sTmp IsNot Nothing
                                    sr.Close()
                                    ' Set after each complete file, so one readable file is enough
                                    ' for True even if later folders hold nothing.
                                    result = True
                                Catch ex As Exception
                                    logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "***ERROR***" & funktion & ":" & ex.Message)
                                    ' A read error ends the whole call with False, dropping the
                                    ' connection and closing the reader first; rows already added
                                    ' stay in the table.
                                    myRapi.Disconnect()

                                    Try
                                        funktion = "Close FILE"
                                        sr.Close()
                                    Catch ex2 As Exception
                                        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "***ERROR***" & funktion & ":" & ex2.Message)
                                    End Try
                                    Return False
                                End Try
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' An error outside the file read returns False, even if an earlier file was read
            ' completely.
            result = False
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "***ERROR***" & funktion & ":" & ex.Message)
            Thread.Sleep(500)
            myRapi.Disconnect()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Normalises one bookings line so it starts with a DD.MM.YYYY HH:MM:SS stamp followed by
    ''' semicolon-separated fields. A date in slash form is reordered, and a stamp CDate cannot
    ''' parse gets the default stamp put in front. A line without semicolons has its space-separated
    ''' fields joined by semicolons.
    ''' </summary>
    Private Function checkAufbau(ByVal sValue As String) As String
        Dim result As String
        Dim tr As Boolean
        Dim sTmp As String
        result = sValue
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "CHECK>" & sValue & "<")
        ' Guarantees at least 19 characters for the Substring below. For example, "ABC" becomes
        ' "01.01.2000 00:00:00;ABC".
        If sValue.Length < 19 Then
            sValue = "01.01.2000 00:00:00;" & sValue
        End If
        Try
            'Prüfen ob Datum von der Ce richtig erkannt wurde

            Dim d As String
            Dim dt As Date

            ' The first 19 characters are taken as the date and time part.
            d = sValue.Substring(0, 19)
            'MM-dd-yyyy
            If d.Contains("/") Then
                ' Swaps the first two two-digit parts. For example, "03/15/2021 10:20:30" becomes
                ' "15.03.2021 10:20:30".
                d = d.Substring(3, 2) & "." & d.Substring(0, 2) & "." & d.Substring(6)
            End If

            ' Only a parse check under the current culture; the parsed value is discarded, and a
            ' failure falls into the catch below.
            dt = CDate(d)
            sValue = d & sValue.Substring(19)
            ' Drops character 19, the separator after the stamp, and inserts ";" in its place. For
            ' example, "03/15/2021 10:20:30;A;1" returns "15.03.2021 10:20:30;A;1".
            result = d & ";" & sValue.Substring(20)
        Catch ex As Exception  'wenn es hier eine exception gibt, so wurde das datum falsch erkannt, daher datum duch den ursprünglichen wert ersetzen!
            ' A stamp that does not parse is kept as data behind the default stamp. For example,
            ' "XXXXXXXXXXXXXXXXXXX;A" becomes "01.01.2000 00:00:00;XXXXXXXXXXXXXXXXXXX;A".
            result = "01.01.2000 00:00:00;" & sValue
        End Try

        ' A line with no ";" is treated as space-separated, and this result replaces the one
        ' above. This branch builds from sValue, which holds the reordered stamp once it parsed.
        If sValue.IndexOf(";") = -1 AndAlso sValue.Length > 20 Then
            ' Character 19 is replaced by ";" to close the stamp. Worked case: "15.03.2021
            ' 10:20:30 A  B" becomes "15.03.2021 10:20:30;A  B" here, and "15.03.2021
            ' 10:20:30;A;B" after the loop.
            sValue = sValue.Substring(0, 19) & ";" & sValue.Substring(20)
            result = ""
            ' The first 20 characters are copied as they are; after that, spaces are dropped, and
            ' a character that follows a space gets a ";" in front, so a run of spaces collapses
            ' into one separator.
            For i As Integer = 0 To sValue.Length - 1
                sTmp = sValue.Substring(i, 1)
                If i < 20 Then
                    result = result & sTmp
                Else
                    If sTmp <> " " Then
                        If tr Then
                            sTmp = ";" & sTmp
                        End If
                        result = result & sTmp
                    End If
                End If
                ' tr remembers whether the current character was a space, for use with the next
                ' one.
                If sValue.Substring(i, 1) = " " Then
                    tr = True
                Else
                    tr = False
                End If
            Next
        End If
        Return result
    End Function

    ''' <summary>
    ''' The Select has only Case Else, so every parameter number ends in the INVALID_COMMAND_NUMBER
    ''' exception and the method never returns True.
    ''' </summary>
    Public Overrides Function SetParam(ByVal param As Integer, ByVal wert As String) As Boolean
        Dim statuscode As Integer = 0
        Select Case param

            Case Else
                statuscode = INVALID_COMMAND_NUMBER
        End Select

        If statuscode <> STATUS_OK Then
            Throw BestimmeException(statuscode)
        End If

        Return True

    End Function
    ''' <summary>
    ''' Filetransfer vom CE in PC. Bei Bedarf wird das Wildcard Format verwendet
    ''' </summary>
    ''' <param name="quellPfad">Pfad und Filename im Windows CE Filesystem</param>
    ''' <param name="zielPfad">Pfad des PCs der die Ziedatei aufnehmen soll.</param>
    ''' <param name="Delete">True damit Quelldatei gelöscht wird.</param>
    ''' <returns>True wenn OK</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetFile(ByVal quellPfad As String, ByVal zielPfad As String, ByVal Delete As Boolean) As Boolean
        ' Splits the device path so the file part can carry a wildcard. For example, "\Temp\*.txt"
        ' gives folder "\Temp" and pattern "*.txt".
        Dim f = Path.GetFileName(quellPfad)
        Dim p = Path.GetDirectoryName(quellPfad)
        Return get_CeFiles(p, f, zielPfad, Delete)
    End Function
    ''' <summary>
    ''' Filetransfer vom PC in CE. Bei Bedarf wird das Wildcard Format verwendet
    ''' </summary>
    ''' <param name="quellPfad">Dateipfad der ASA Datei auf dem PC</param>
    ''' <param name="zielPfad">Zieldatei auf der Speicherkarte des Scanners</param>
    ''' <returns>True wenn OK</returns>
    ''' <remarks></remarks>
    Public Overrides Function SendFile(ByVal quellPfad As String, ByVal zielPfad As String, ByVal Delete As Boolean) As Boolean
        ' Here the wildcard part belongs to the PC source, which is matched with
        ' Directory.GetFiles in set_CeFiles.
        Dim f = Path.GetFileName(quellPfad)
        Dim p = Path.GetDirectoryName(quellPfad)
        Return set_CeFiles(p, f, zielPfad, Delete)
    End Function


    ''' <summary>
    ''' Returns False without contacting the device.
    ''' </summary>
    Public Overrides Function SetTime(ByVal datum As Date) As Boolean
        Return False

    End Function

    ' The terminal has no clock to read, as SetTime above has none to set.
    Public Overrides Function GetTime() As Date
        Throw New ScannerInterface.ScannerException("Funktion steht nicht zur Verfügung.")
    End Function

    ''' <summary>
    ''' The device is reached over RAPI, so the port settings passed here are ignored.
    ''' </summary>
    Public Overrides Sub Init(comPort As String, baudRate As Integer, Optional delegates As IDelegates = Nothing, _
                              Optional serialPrameters As serialParameters = Nothing)


    End Sub

    ''' <summary>
    ''' The serial properties have empty bodies; each getter returns the type's default value and
    ''' each setter discards the value.
    ''' </summary>
    Public Overrides Property pComBaud As Integer
        Get

        End Get
        Set(value As Integer)

        End Set
    End Property

    Public Overrides Property pComParameter As ScannerInterface.serialParameters
        Get

        End Get
        Set(value As ScannerInterface.serialParameters)

        End Set
    End Property

    Public Overrides Property pComPort As String
        Get

        End Get
        Set(value As String)

        End Set
    End Property

    Private Sub ceConnected()

    End Sub

    Private Sub ceDisconnected()

    End Sub

    ''' <summary>
    ''' Opens the shared RAPI session without waiting for initialisation, the same call the transfer
    ''' methods use.
    ''' </summary>
    Private Sub activeSyncConnected()
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "activeSyncConnected")

        myRapi.Connect(False, -1)
    End Sub

    ''' <summary>
    ''' Copies every non-directory device file matching ceFiles into pcpath, overwriting local files
    ''' and optionally deleting each device file after its copy. It returns False when no connection
    ''' comes up or any error occurs, and True when everything copied or nothing matched.
    ''' </summary>
    Private Function get_CeFiles(ByVal cePath As String, ByVal ceFiles As String, ByVal pcpath As String, ByVal bDelete As Boolean) As Boolean
        Dim deviceFiles As FileList
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "GET_CEFILES")

        ' Both folders are given a trailing backslash, so plain concatenation with a file name
        ' forms a valid path.
        If Not pcpath.EndsWith("\") Then pcpath = pcpath & "\"
        If Not cePath.EndsWith("\") Then cePath = cePath & "\"

        If myRapi.DevicePresent = True Then
            If Not myRapi.Connected Then
                myRapi.Connect(False, -1)
            End If
        End If
        Thread.Sleep(1000)

        ' Without a device or a working link the call ends here with False, before any
        ' enumeration.
        If Not myRapi.Connected Then Return False

        Try
            ' The pattern may contain wildcards; a Nothing result means nothing matched and the
            ' method returns True.
            deviceFiles = myRapi.EnumFiles(cePath & ceFiles)

            If Not (deviceFiles Is Nothing) Then
                Dim myEnum As System.Collections.IEnumerator = deviceFiles.GetEnumerator()
                While myEnum.MoveNext()
                    Dim info As FileInformation = CType(myEnum.Current, FileInformation)
                    Try
                        ' Entries that have the Directory attribute are skipped.
                        If (info.FileAttributes And FileAttributes.Directory) <> FileAttributes.Directory Then
                            ' The local folder is created only when a file is actually about to be
                            ' copied.
                            If Not Directory.Exists(pcpath) Then Directory.CreateDirectory(pcpath)
                            myRapi.CopyFileFromDevice(pcpath & info.FileName, cePath & info.FileName, True)
                            ' The delete follows a successful copy, so a file whose copy failed
                            ' stays on the device.
                            If (bDelete) Then
                                myRapi.DeleteDeviceFile(cePath & info.FileName)
                            End If
                        End If
                    Catch ex As Exception
                        ' The ScannerException thrown here is caught by the outer handler below,
                        ' so the caller gets False and a message box rather than the exception.
                        myRapi.Disconnect()
                        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "[ERROR]" + ex.Message)
                        Throw New ScannerException("Ausnahme bei Datei '" & info.FileName & "' aufgetreten. Ev. ist die Datei im Zugriff.", ex)
                    End Try
                End While
            End If

        Catch ex As Exception
            ' Also reached from the per-file handler, so Disconnect runs a second time on that
            ' path.
            myRapi.Disconnect()
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "[ERROR]" + ex.Message)
            MsgBox("Fehler '" & ex.Message & "'" & vbCrLf & vbCrLf & "Prüfen Sie bitte ob die ActiveSync-Verbindung besteht!" & vbCrLf & "Ev. hilft es, den Scanner noch einmal neu in die Dockingstation zu stellen oder den PC neu zu starten.")
            Return False
        End Try
        Return True 'File(s) erfolgreich kopiert worden
    End Function

    ''' <summary>
    ''' Copies PC files matching pcFiles to the device and optionally deletes each source after its
    ''' copy. cePath counts as a target file name when it contains "." and does not end in a
    ''' backslash, and as a folder otherwise. For example, "\Temp\in" receives each file under its
    ''' own name, while "\Temp\in.csv" receives every matched file under that one name.
    ''' </summary>
    Private Function set_CeFiles(ByVal pcPath As String, ByVal pcFiles As String, ByVal cePath As String, ByVal bDelete As Boolean) As Boolean
        Dim sFiles() As String, sFile As String
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SET_CEFILES")
        Dim bIsFile As Boolean = True
        ' A folder whose name contains a dot is also taken as a target file name by this test.
        If (cePath.IndexOf(".") >= 0 And Not cePath.EndsWith("\")) Then bIsFile = False

        If bIsFile AndAlso Not cePath.EndsWith("\") Then cePath = cePath & "\"
        If Not pcPath.EndsWith("\") Then pcPath = pcPath & "\"

        If myRapi.DevicePresent = True Then
            If Not myRapi.Connected Then
                myRapi.Connect(False, -1)
            End If
        End If
        Thread.Sleep(1000)

        If Not myRapi.Connected Then Return False

        Try
            ' A pattern that matches nothing leaves the loop empty, and the method returns True.
            sFiles = System.IO.Directory.GetFiles(pcPath, pcFiles)
            For Each sFile In sFiles
                If bIsFile Then
                    Try
                        ' Tried for every file; the exception raised when the folder already
                        ' exists is swallowed.
                        myRapi.CreateDeviceDirectory(cePath)

                    Catch ex As Exception
                        'Directory vorhanden
                    End Try
                End If
                Try
                    Dim attr As Microsoft.VisualBasic.FileAttribute = System.IO.File.GetAttributes(sFile)

                    Dim wasRO As Boolean = False

                    ' A read-only source is made writable for the copy and set back to its
                    ' original attributes afterwards.
                    If ((System.IO.File.GetAttributes(sFile) And System.IO.FileAttributes.ReadOnly) = _
                             System.IO.FileAttributes.ReadOnly) Then
                        wasRO = True
                        System.IO.File.SetAttributes(sFile, IO.FileAttributes.Normal)
                    End If


                    Try
                        If bIsFile Then
                            ' In folder mode the device file keeps the PC file's name.
                            myRapi.CopyFileToDevice(sFile, cePath & Path.GetFileName(sFile), True)
                        Else
                            ' In file mode every matched source is written to the same device
                            ' path, so with several matches the last one copied remains.
                            myRapi.CopyFileToDevice(sFile, cePath, True)
                        End If
                    Finally
                        If wasRO = True Then
                            System.IO.File.SetAttributes(sFile, CType(attr, IO.FileAttributes))
                        End If
                    End Try

                    ' The local source is deleted only after the copy and the attribute restore
                    ' have finished.
                    If bDelete Then
                        File.Delete(sFile)
                    End If
                Catch ex As Exception
                    ' As in get_CeFiles, this exception is caught by the outer handler, so the
                    ' caller sees False rather than the exception.
                    myRapi.Disconnect()
                    logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "[ERROR]" + ex.Message)

                    Throw New ScannerException("Ausnahme bei Datei '" & sFile & "' aufgetreten. Ev. ist die Datei im Zugriff.", ex)
                End Try
            Next
        Catch ex As Exception
            ' Disconnects, logs the error, shows a message box asking the user to check the device
            ' connection and returns False.
            myRapi.Disconnect()
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "[ERROR]" + ex.Message)
            MsgBox("Fehler '" & ex.Message & "'" & vbCrLf & vbCrLf & "Prüfen Sie bitte ob die ActiveSync-Verbindung besteht!" & vbCrLf & "Ev. hilft es, den Scanner noch einmal neu in die Dockingstation zu stellen oder den PC neu zu starten.")
            Return False
        End Try
        Return True 'File(s) erfolgreich kopiert worden
    End Function

    ''' <summary>
    ''' Multi-parameter setting is not handled; it returns False without any device call.
    ''' </summary>
    Public Overrides Function SetMultParam(ByVal paramValues As System.Collections.Generic.Dictionary(Of Integer, String)) As Boolean
        Return False
    End Function

    Public Overrides Function GetDriverName() As String
        Return ("")
    End Function

    ''' <summary>
    ''' Throws a plain Exception, not ScannerException, so a handler that catches only
    ''' ScannerException will not stop it.
    ''' </summary>
    Public Overrides Function GetPortNames() As String()
        Throw New Exception("CE Geräte werden nicht über einen Port angesprochen!")
    End Function

End Class
