Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports ScannerInterface
Imports Xunit

''' <summary>
''' Each driver is loaded by the program's ScannerFactory from the program's scanner\M\scannerM.dll. The CE
''' terminal's file system is the folder RAPI_DEVICE_ROOT (RAPI stand-in); the CS3000's and PELNERO's
''' drive E: is the folder SCANNER_DRIVE_E.
''' </summary>
Public Class ScannerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of the class per test, so each test gets its own fresh device
    ''' folder.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "scvb-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' One folder serves as both the CE device root and drive E:, so the relative paths given to
    ''' WriteDeviceFile are device paths for every model.
    ''' </summary>
    Private ReadOnly drive As String = Path.Combine(dir, "drive")

    Public Sub New()
        Directory.CreateDirectory(drive)
        ' Both variables are process-wide and get the same folder, set before any driver is loaded
        ' in the test.
        Environment.SetEnvironmentVariable("RAPI_DEVICE_ROOT", drive)
        Environment.SetEnvironmentVariable("SCANNER_DRIVE_E", drive)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Loading goes through the program's own ScannerFactory rather than through reflection, with
    ''' the path scheme RALMETEC/scanner/M/scannerM.dll.
    ''' </summary>
    Private Shared Function LoadDriver(model As String) As IScanner
        Dim prog As String = Path.Combine(Path.GetDirectoryName(GetType(ScannerTests).Assembly.Location), "..", "RALMETEC")
        Return Global.RALMETEC.ScannerFactory.getInstance().getScanner(Path.GetFullPath(Path.Combine(prog, "scanner", model, "scanner" & model & ".dll")))
    End Function

    ''' <summary>
    ''' Parent folders of the device-relative path are created first. The full path is returned so
    ''' the test can later check whether the file was emptied or deleted.
    ''' </summary>
    Private Function WriteDeviceFile(relPath As String, ParamArray lines As String()) As String
        Dim f As String = Path.Combine(drive, relPath)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllLines(f, lines)
        Return f
    End Function

    ' The program runs with the culture of a German PC (LANG=de_DE.UTF-8 under Mono), the one the
    ' terminal's booking stamps are read in.
    <Fact>
    Public Sub CE_ReadAllGivesTheBookingsWithTimes_ClearDataDeletesThem()
        ' The culture belongs to the thread. The Finally block restores it, so later tests on the
        ' same thread do not parse with German settings.
        Dim before As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            ' After the header come four bookings: a dotted date, another dotted date, a slash
            ' date, and a last line split by spaces instead of semicolons. All four must be read
            ' and the header skipped.
            Dim bookings As String = WriteDeviceFile(Path.Combine("My Documents", "pdaControl", "bookings.csv"),
                "Zeit;Artikel;Menge", "31.12.2023 10:15:00;4006381333931;5", "01.02.2024 08:00:30;A100;1", "02/03/2024 14:45:10;B200;2", "02/04/2024 09:00:00 C300 4")
            Dim sc As IScanner = LoadDriver("CE")
            ' Port "-1" and baud 0. Init is called here with no callback argument.
            sc.Init("-1", 0)
            Assert.True(sc.OpenConn())
            Assert.True(sc.ReadAll())
            Dim rows = sc.pInhaltAll.Rows
            Assert.Equal(4, rows.Count)
            ' The booking's second column lands in scan.field1 and its third in scan.field2.
            Assert.Equal(New DateTime(2023, 12, 31, 10, 15, 0), rows(0)("scan.timestamp"))
            Assert.Equal("4006381333931", rows(0)("scan.field1"))
            Assert.Equal("5", rows(0)("scan.field2"))
            ' In the slash form the first number is the month: "02/03" gives month 2, day 3.
            Assert.Equal(New DateTime(2024, 2, 3, 14, 45, 10), rows(2)("scan.timestamp"))
            Assert.Equal(New DateTime(2024, 2, 4, 9, 0, 0), rows(3)("scan.timestamp"))
            ' The space-separated line is still split, giving C300 as its field1 and month 2, day
            ' 4 as its date.
            Assert.Equal("C300", rows(3)("scan.field1"))
            Assert.True(sc.ClearData())
            ' For the CE terminal, ClearData deletes the bookings file instead of emptying it.
            Assert.False(File.Exists(bookings))
        Finally
            Thread.CurrentThread.CurrentCulture = before
        End Try
    End Sub

    <Theory>
    <InlineData("CS3000")>
    <InlineData("PELNERO")>
    Public Sub ReadAllGivesTheScansWithTimes_ClearDataEmptiesTheScanner(model As String)
        Dim scans As String
        If model = "CS3000" Then
            ' The CS3000 reads its line layout from Config.txt: date as DD/MM/YYYY, 24-hour time,
            ' a code-id column and a comma separator. Its scan lines are therefore date, time,
            ' code id, barcode.
            WriteDeviceFile(Path.Combine("Parameters", "Config.txt"),
                "DateStamp=1", "DateFormat=DD/MM/YYYY", "TimeStamp=1", "TimeFormat=24h", "CodeId=1", "Separator=','", "ScanParam=8,1")
            scans = WriteDeviceFile(Path.Combine("Scanned Barcodes", "BarcodeFile.txt"),
                "01/05/2024,10:00:00,01,A100", "01/05/2024,10:01:00,0B,4006381333931", "01/05/2024,10:02:00,03,C300")
        Else
            ' PELNERO needs no config here; its lines are "date time;barcode".
            scans = WriteDeviceFile("Barcodes.txt",
                "2024-05-01 10:00:00;A100", "2024-05-01 10:01:00;4006381333931", "2024-05-01 10:02:00;C300")
        End If
        Dim sc As IScanner = LoadDriver(model)
        sc.Init("E", 0)
        Assert.True(sc.OpenConn())
        Assert.True(sc.ReadAll())
        Dim rows = sc.pInhaltAll.Rows
        Assert.Equal(3, rows.Count)
        Assert.Equal(New DateTime(2024, 5, 1, 10, 1, 0), rows(1)(ScParameter.FIELD_TIMESTAMP))
        Assert.Equal("4006381333931", rows(1)(ScParameter.FIELD_BARCODE))
        Assert.Equal("E", rows(1)(ScParameter.FIELD_COMPORT))
        Assert.Equal("C300", rows(2)(ScParameter.FIELD_BARCODE))
        Assert.True(sc.ClearData())
        ' For these two models, ClearData leaves the scan file in place with zero lines.
        Assert.Equal(0, File.ReadAllLines(scans).Length)
        ' With no scans left, ReadAll returns False rather than True with an empty table.
        Assert.False(sc.ReadAll())
    End Sub

    <Fact>
    Public Sub CS3000_ParameterWrittenReadsBack()
        ' Each ScanParam line holds a parameter number, then its value.
        WriteDeviceFile(Path.Combine("Parameters", "Config.txt"), "Separator=','", "ScanParam=8,1", "ScanParam=3,1")
        Dim sc As IScanner = LoadDriver("CS3000")
        sc.Init("E", 0)
        ' SetParam(8, "0") must turn "ScanParam=8,1" into "ScanParam=8,0" in the file.
        Assert.True(sc.SetParam(8, "0"))
        ' A second driver instance reads Config.txt afresh. This shows the value reached the file,
        ' and that parameter 3 was left as it was.
        Dim again As IScanner = LoadDriver("CS3000")
        again.Init("E", 0)
        Assert.Equal("0", again.GetParam(8))
        Assert.Equal("1", again.GetParam(3))
    End Sub

    ' Writing a parameter kept only the lines above the first blank line of Config.txt.
    <Fact>
    Public Sub CS3000_ParameterWriteKeepsTheLinesAfterABlankLine()
        ' Config.txt with an empty second line, followed by two parameter lines.
        Dim cfg As String = WriteDeviceFile(Path.Combine("Parameters", "Config.txt"), "Separator=','", "", "ScanParam=8,1", "ScanParam=3,1")
        Dim sc As IScanner = LoadDriver("CS3000")
        sc.Init("E", 0)
        Assert.True(sc.SetParam(3, "0"))
        Assert.Equal("1", sc.GetParam(8))
        ' After the write the blank line is gone, both later lines are kept, and parameter 3 now
        ' reads 0.
        Assert.Equal({"Separator=','", "ScanParam=8,1", "ScanParam=3,0"}, File.ReadAllLines(cfg))
    End Sub

    ' PELNERO read 12 pm as midnight of the next day.
    <Fact>
    Public Sub PELNERO_TwelvePmIsNoon()
        Dim f As String = WriteDeviceFile("times.txt", "12:30:00pm;4711")
        ' The parser is built directly over a LineReader on the file, bypassing the driver, so
        ' only line parsing is exercised, with format "12h" and separator ";".
        Dim parser As New Global.PELNERO.Data.BarcodeParser(False, True, "12h", False, "", ";"c, New Global.PELNERO.Utilities.LineReader(f))
        ' The line has no date, so the date part stays at year 1, month 1, day 1, and only the
        ' time is compared.
        Assert.Equal(New DateTime(1, 1, 1, 12, 30, 0), parser.Parse().Rows(0)("scan.timestamp"))
    End Sub

    ' With date and time both on, the time token gives the time of day; it used to be added to the date's own.
    <Fact>
    Public Sub PELNERO_TimeTokenSetsTheTimeOfTheDate()
        ' The date part carries 23:00 and the time token carries 08:15. The result must be 08:15
        ' on the same day, whereas 23:00 plus 08:15 would have rolled into the next day.
        Dim f As String = WriteDeviceFile("stamps.txt", "2024-05-06 23:00:00;08:15:00;4711")
        Dim parser As New Global.PELNERO.Data.BarcodeParser(False, True, "24h", True, "", ";"c, New Global.PELNERO.Utilities.LineReader(f))
        Assert.Equal(New DateTime(2024, 5, 6, 8, 15, 0), parser.Parse().Rows(0)("scan.timestamp"))
    End Sub

    ' A time of no known format used to throw (IIf evaluated ts.Value); the scan now comes without a time.
    <Fact>
    Public Sub Parsers_ATimeThatDoesNotParseLeavesTheScanWithoutTime()
        Dim f As String = WriteDeviceFile("times.txt", "10:00:00,4711")
        ' An empty time format leaves "10:00:00" matching no known format. Both parsers must still
        ' return the barcode.
        Dim cs As New Global.CS3000.Data.BarcodeParser(False, True, "", False, "", ","c, New Global.CS3000.Utilities.LineReader(f))
        Dim row As DataRow = cs.Parse().Rows(0)
        Assert.Equal("4711", row("scan.barcode"))
        ' A DataRow returns DBNull.Value for a column that was never set, so that is what is
        ' compared, not Nothing.
        Assert.Equal(DBNull.Value, row("scan.timestamp"))
        Dim pel As New Global.PELNERO.Data.BarcodeParser(False, True, "", False, "", ","c, New Global.PELNERO.Utilities.LineReader(f))
        row = pel.Parse().Rows(0)
        Assert.Equal("4711", row("scan.barcode"))
        Assert.Equal(DBNull.Value, row("scan.timestamp"))
    End Sub

End Class
