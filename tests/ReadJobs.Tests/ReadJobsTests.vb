Imports System.IO
Imports System.Data
Imports Xunit

Public Class ReadJobsTests

    ''' <summary>
    ''' Read from the main window: the profile's model is loaded from the program's scanner folder
    ''' (Allg.loadScanner, with its app.config section), and cReceiver reads the scanner on port 3
    ''' (the Opticon.csp2 stand-in's COM3.txt) into act_dtScans, each field taken from the driver's scan.
    ''' </summary>
    <Fact>
    Public Sub ReadPutsTheProfileScannersScansIntoTheScanTable()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "csp2-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("OPTICON_CSP2_DIR", dir)
        File.WriteAllLines(Path.Combine(dir, "COM3.txt"), {"barcode=2024-05-01 10:00:00;Code 39;A100",
            "barcode=2024-05-01 10:01:00;EAN-13;4006381333931", "barcode=2024-05-01 10:02:00;Code 128;C300"})
        Dim decl As Type = GetType(RALMETEC.cReceiver).Assembly.GetType("RALMETEC.modDeclarations")
        Dim ral = CType(decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure)
        ral.sPathProg = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "RALMETEC"))
        decl.GetField("ralmetec").SetValue(Nothing, ral)
        decl.GetField("translate").SetValue(Nothing, New Resources.ResourceManager("RALMETEC.Resources", GetType(RALMETEC.cReceiver).Assembly))
        Dim fieldTail As String = "|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|0||0||0||OK|0||0||ERROR|0"
        Dim p As New RALMETEC.profile_structure With {.sScanner = "CS1504", .FieldCount = 3,
            .FieldPropertyString = {"[scan.barcode]|code" & fieldTail, "[scan.timestamp]|time" & fieldTail, "[scan.codetype]|type" & fieldTail}}
        decl.GetField("profile").SetValue(Nothing, p)

        Dim sc As New RALMETEC.Scanner(RALMETEC.RalmetecV8.Allg.loadScanner(p.sScanner))
        Assert.True(New RALMETEC.cReceiver(New NoView()).ReceivingRecords(RALMETEC.ReadModes.Scanner, "3", "", sc))

        Dim dt As DataTable = CType(decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
        Assert.Equal(3, dt.Rows.Count)
        Assert.Equal("4006381333931", dt.Rows(1)(0))
        Assert.Equal(New DateTime(2024, 5, 1, 10, 1, 0), Date.Parse(CStr(dt.Rows(1)(1))))
        Assert.Equal("EAN-13", dt.Rows(1)(2))
        Directory.Delete(dir, True)
    End Sub
End Class
