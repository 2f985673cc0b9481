Imports System.IO
Imports System.Data
Imports Xunit

Public Class ReadJobsTests

    ''' <summary>
    ''' Read from the main window: each field is taken from the driver's scan.
    ''' </summary>
    <Fact>
    Public Sub ReadPutsTheProfileScannersScansIntoTheScanTable()
        Dim dt As DataTable = ReadCs1504OnPort3({"barcode=2024-05-01 10:00:00;Code 39;A100",
            "barcode=2024-05-01 10:01:00;EAN-13;4006381333931", "barcode=2024-05-01 10:02:00;Code 128;C300"},
            {"[scan.barcode]|code", "[scan.timestamp]|time", "[scan.codetype]|type"})
        Assert.Equal(3, dt.Rows.Count)
        Assert.Equal("4006381333931", dt.Rows(1)(0))
        Assert.Equal(New DateTime(2024, 5, 1, 10, 1, 0), Date.Parse(CStr(dt.Rows(1)(1))))
        Assert.Equal("EAN-13", dt.Rows(1)(2))
    End Sub

    ''' <summary>
    ''' A device field ([scan.sno], GetParam 1002 as app.config names it) is read while the scanner
    ''' is still open; every row keeps the value read for the first.
    ''' </summary>
    <Fact>
    Public Sub ReadFillsTheDeviceIdFieldFromTheOpenScanner()
        Dim dt As DataTable = ReadCs1504OnPort3({"deviceid=CS-0815", "barcode=2024-05-01 10:00:00;Code 39;A100",
            "barcode=2024-05-01 10:01:00;Code 39;A101"}, {"[scan.barcode]|code", "[scan.sno]|sno"})
        Assert.Equal({"CS-0815", "CS-0815"}, {CStr(dt.Rows(0)(1)), CStr(dt.Rows(1)(1))})
    End Sub

    ''' <summary>
    ''' Send → sync files to a CE profile: every PC file matching [sync] toce1 lands in the terminal
    ''' folder toce1_path, which the first sync creates (the RAPI stand-in's RAPI_DEVICE_ROOT).
    ''' </summary>
    <Fact>
    Public Sub SyncPutsThePcFilesIntoANewTerminalFolder()
        Dim pc As String = Path.Combine(Path.GetTempPath(), "sync-" & Guid.NewGuid().ToString("N"))
        Dim device As String = Path.Combine(pc, "device")
        Directory.CreateDirectory(device)
        File.WriteAllText(Path.Combine(pc, "items.csv"), "A;1")
        File.WriteAllText(Path.Combine(pc, "prices.csv"), "A;2,50")
        Environment.SetEnvironmentVariable("RAPI_DEVICE_ROOT", device)
        Dim decl As Type = SetUpProgram()
        Dim p As New RALMETEC.profile_structure With {.sScanner = "CE", .syncToCe1 = Path.Combine(pc, "*.csv"), .syncToCePath1 = "\Import", .syncBatch = ""}
        decl.GetField("profile").SetValue(Nothing, p)

        Dim sc As New RALMETEC.Scanner(RALMETEC.RalmetecV8.Allg.loadScanner(p.sScanner))
        ' A driver message is closed and counted, so a failing copy fails the test instead of waiting.
        Dim messages As Integer = 0
        Using closer As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
            AddHandler closer.Tick, Sub()
                                        For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList()
                                            messages += 1 : f.Close()
                                        Next
                                    End Sub
            Assert.True(New RALMETEC.cReceiver(New NoView()).Sync_Files("-1", sc))
        End Using
        Assert.Equal(0, messages)
        Assert.Equal({"A;1", "A;2,50"}, {File.ReadAllText(Path.Combine(device, "Import", "items.csv")), File.ReadAllText(Path.Combine(device, "Import", "prices.csv"))})
        Directory.Delete(pc, True)
    End Sub

    ''' <summary>
    ''' The profile's model is loaded from the program's scanner folder (Allg.loadScanner, with its
    ''' app.config section), and cReceiver reads the scanner on port 3 (the Opticon.csp2 stand-in's
    ''' COM3.txt) into act_dtScans. Each field is given as "variable|header".
    ''' </summary>
    Private Function ReadCs1504OnPort3(ByVal com3 As String(), ByVal fields As String()) As DataTable
        Dim dir As String = Path.Combine(Path.GetTempPath(), "csp2-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("OPTICON_CSP2_DIR", dir)
        File.WriteAllLines(Path.Combine(dir, "COM3.txt"), com3)
        Dim decl As Type = SetUpProgram()
        Dim fieldTail As String = "|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|0||0||0||OK|0||0||ERROR|0"
        Dim p As New RALMETEC.profile_structure With {.sScanner = "CS1504", .FieldCount = fields.Length,
            .FieldPropertyString = fields.Select(Function(f) f & fieldTail).ToArray()}
        decl.GetField("profile").SetValue(Nothing, p)

        Dim sc As New RALMETEC.Scanner(RALMETEC.RalmetecV8.Allg.loadScanner(p.sScanner))
        Assert.True(New RALMETEC.cReceiver(New NoView()).ReceivingRecords(RALMETEC.ReadModes.Scanner, "3", "", sc))
        Directory.Delete(dir, True)
        Return CType(decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
    End Function

    ''' <summary>The program folder is the built program's; no scans yet.</summary>
    Private Function SetUpProgram() As Type
        Dim decl As Type = GetType(RALMETEC.cReceiver).Assembly.GetType("RALMETEC.modDeclarations")
        Dim ral = CType(decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure)
        ral.sPathProg = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "RALMETEC"))
        ral.act_dtScans = Nothing
        decl.GetField("ralmetec").SetValue(Nothing, ral)
        decl.GetField("translate").SetValue(Nothing, New Resources.ResourceManager("RALMETEC.Resources", GetType(RALMETEC.cReceiver).Assembly))
        Return decl
    End Function
End Class
