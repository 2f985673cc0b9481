Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports ScannerInterface
Imports Xunit

''' <summary>
''' Each driver is loaded as the program loads it (scanner\M\scannerM.dll, first exported type with an
''' interface named IScanner); the scanner on port 3 is the Opticon.csp2 stand-in's file COM3.txt.
''' </summary>
Public Class ScannerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own folder,
    ''' named with a fresh GUID, and its own fresh COM3.txt.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "csp2-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Every test reads this path back, directly or through StoredBarcodes, to see what the driver
    ''' left on the device.
    ''' </summary>
    Private ReadOnly file3 As String = Path.Combine(dir, "COM3.txt")

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The variable is process-wide and is set here, before Connect loads any driver in the
        ' test, so the driver resolves its port files under this folder.
        Environment.SetEnvironmentVariable("OPTICON_CSP2_DIR", dir)
        ' Default device: a device-id line and three barcode lines of the form timestamp;code
        ' type;barcode. The ReadAll test expects three rows in this order, and it expects the
        ' device-id line to stay first after ClearData.
        File.WriteAllLines(file3, {"deviceid=T1",
            "barcode=2024-05-01 10:00:00;Code 39;A100",
            "barcode=2024-05-01 10:01:00;EAN-13;4006381333931",
            "barcode=2024-05-01 10:02:00;Code 128;C300"})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The program's output folder is taken as the sibling "RALMETEC" of the test assembly's
    ''' folder. For example, model "CS1504" gives RALMETEC/scanner/CS1504/scannerCS1504.dll.
    ''' </summary>
    Private Shared Function LoadDriver(model As String) As IScanner
        Dim prog As String = Path.Combine(Path.GetDirectoryName(GetType(ScannerTests).Assembly.Location), "..", "RALMETEC")
        ' GetFullPath collapses the ".." segment into the absolute path that Assembly.LoadFile
        ' requires.
        Dim asm = Assembly.LoadFile(Path.GetFullPath(Path.Combine(prog, "scanner", model, "scanner" & model & ".dll")))
        ' Only the interface name is compared, so an exported type with an interface called
        ' IScanner from any namespace qualifies. First throws InvalidOperationException when none
        ' does.
        Dim t = asm.GetExportedTypes().First(Function(x) x.GetInterfaces().Any(Function(i) i.Name = "IScanner"))
        ' CreateInstance calls the type's parameterless constructor. The CType cast fails if the
        ' found type's IScanner is not the interface this project references.
        Return CType(asm.CreateInstance(t.FullName), IScanner)
    End Function

    ''' <summary>
    ''' Init always comes before OpenConn, with port "3" and 9600 baud. Only the polling test passes
    ''' a callback object; the others pass Nothing.
    ''' </summary>
    Private Function Connect(model As String, Optional delegates As IDelegates = Nothing) As IScanner
        Dim sc As IScanner = LoadDriver(model)
        sc.Init("3", 9600, delegates)
        Assert.True(sc.OpenConn())
        Return sc
    End Function

    ''' <summary>
    ''' Only lines starting with "barcode=" count, so the device-id line is never included. A result
    ''' of 0 means the device holds no scans.
    ''' </summary>
    Private Function StoredBarcodes() As Integer
        Return File.ReadAllLines(file3).Count(Function(l) l.StartsWith("barcode="))
    End Function

    <Theory>
    <InlineData("CS1504")>
    <InlineData("OPN2002")>
    Public Sub ReadAllGivesTheScansAndClearDataEmptiesTheScanner(model As String)
        Dim sc As IScanner = Connect(model)
        Assert.True(sc.ReadAll())
        ' pInhaltAll is the table that ReadAll filled. Rows keep the file's order, so rows(1) is
        ' the second barcode line (EAN-13) and rows(2) is the third.
        Dim rows = sc.pInhaltAll.Rows
        Assert.Equal(3, rows.Count)
        ' The timestamp column must hold a DateTime parsed from the first field, not the raw text.
        Assert.Equal(New DateTime(2024, 5, 1, 10, 1, 0), rows(1)(ScParameter.FIELD_TIMESTAMP))
        Assert.Equal("4006381333931", rows(1)(ScParameter.FIELD_BARCODE))
        Assert.Equal("EAN-13", rows(1)(ScParameter.FIELD_CODETYPE))
        Assert.Equal("C300", rows(2)(ScParameter.FIELD_BARCODE))
        ' ClearData must remove every barcode line but keep the device-id line, which the next two
        ' asserts check.
        Assert.True(sc.ClearData())
        Assert.Equal(0, StoredBarcodes())
        Assert.Equal("deviceid=T1", File.ReadAllLines(file3)(0))
        sc.CloseConn()
    End Sub

    <Theory>
    <InlineData("CS1504")>
    <InlineData("OPN2002")>
    Public Sub SetTimeSetsTheScannersClock(model As String)
        Dim sc As IScanner = Connect(model)
        Dim wanted As New DateTime(2030, 1, 2, 3, 4, 5)
        Assert.True(sc.SetTime(wanted))
        ' The range allows up to five seconds between SetTime and GetTime, so a clock that keeps
        ' running still passes.
        Assert.InRange(sc.GetTime(), wanted, wanted.AddSeconds(5))
        sc.CloseConn()
    End Sub

    ''' <summary>
    ''' This receiver is handed to Init as the callback object. On each PollingEvent it copies the
    ''' barcodes from the driver's table and sets Done, so the test can wait on Done instead of
    ''' guessing a sleep.
    ''' </summary>
    Private Class PollReceiver
        Implements IDelegates
        ''' <summary>
        ''' This must be assigned before Polling(True) starts, because PollingEvent reads pInhaltAll
        ''' through it.
        ''' </summary>
        Public Scanner As IScanner
        Public Received As New List(Of String)
        ''' <summary>
        ''' A ManualResetEventSlim stays set once it is signalled, so a Wait that starts after the
        ''' event has already fired still returns True.
        ''' </summary>
        Public ReadOnly Done As New ManualResetEventSlim()
        Public Sub DataReceived() Implements IDelegates.DataReceived
        End Sub
        ''' <summary>
        ''' The test reads Received only after Done is set, so the list is complete by the time it
        ''' is checked.
        ''' </summary>
        Public Sub PollingEvent() Implements IDelegates.PollingEvent
            For Each r As DataRow In Scanner.pInhaltAll.Rows
                Received.Add(CStr(r(ScParameter.FIELD_BARCODE)))
            Next
            Done.Set()
        End Sub
    End Class

    <Fact>
    Public Sub OPN2002PollingPicksUpANewBarcode()
        ' The device starts with no stored scans, so the first two pauses must pass without any
        ' event.
        File.WriteAllLines(file3, {"deviceid=T1"})
        Dim rec As New PollReceiver()
        Dim sc As IScanner = Connect("OPN2002", rec)
        rec.Scanner = sc
        Assert.True(sc.Polling(True))
        ' The 700 ms pause only gives the polling loop time to run. Done must still be unset
        ' afterwards, because nothing readable is stored.
        Thread.Sleep(700)
        Assert.False(rec.Done.IsSet)
        ' A packet that fails to read is left on the scanner, and polling goes on.
        File.AppendAllText(file3, "barcode=garbled" & vbLf)
        Thread.Sleep(700)
        Assert.False(rec.Done.IsSet)
        ' Rewriting the file drops the garbled line before the readable one is appended, so the
        ' next event's table can hold only NEW1.
        File.WriteAllLines(file3, {"deviceid=T1"})
        File.AppendAllText(file3, "barcode=2024-05-02 08:00:00;Code 39;NEW1" & vbLf)
        ' Wait gives up after 5 seconds and returns False, which fails the test instead of letting
        ' it hang.
        Assert.True(rec.Done.Wait(5000))
        Assert.Equal({"NEW1"}, rec.Received)
        ' The read barcode may be removed from the device some time after the event, so the file
        ' is checked every 100 ms for up to 5 seconds before the final assert.
        Dim t0 = DateTime.Now
        While StoredBarcodes() > 0 AndAlso DateTime.Now < t0.AddSeconds(5)
            Thread.Sleep(100)
        End While
        Assert.Equal(0, StoredBarcodes())
        ' Polling is switched off before the connection is closed.
        sc.Polling(False)
        sc.CloseConn()
    End Sub

    <Fact>
    Public Sub OPN2002FailedPacketIsNotReadAsTheBarcodeBefore()
        ' A readable line followed by a garbled one: ReadAll must throw on the second, and the
        ' table must keep one row, not a second copy of the first scan.
        File.WriteAllLines(file3, {"barcode=2024-05-01 10:00:00;Code 39;A100", "barcode=garbled"})
        Dim sc As IScanner = Connect("OPN2002")
        Assert.Throws(Of ScannerException)(Function() sc.ReadAll())
        Assert.Equal(1, sc.pInhaltAll.Rows.Count)
        sc.CloseConn()
    End Sub

    <Fact>
    Public Sub OPN2002FailedGetTimeThrows()
        Dim sc As IScanner = Connect("OPN2002")
        ' The connection is closed first, so GetTime has no device to ask. It must report this as
        ' ScannerException rather than return a time.
        sc.CloseConn()
        Assert.Throws(Of ScannerException)(Function() sc.GetTime())
    End Sub
End Class
