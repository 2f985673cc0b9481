Imports System.IO
Imports System.Data
Imports System.Reflection
Imports IWR_ALLG_WIN.IWR_WIN
Imports Xunit

Public Class RalmetecTests

    ''' <summary>
    ''' The module is found by name so that the tests can read and set its shared fields "profile",
    ''' "translate" and "ralmetec" through reflection.
    ''' </summary>
    Private Shared ReadOnly Decl As Type = GetType(RALMETEC.cReceiver).Assembly.GetType("RALMETEC.modDeclarations")

    Private Shared Function TempFile(ext As String) As String
        ' The "N" format gives 32 hex digits with no hyphens, so each call names a new file in the
        ' temp folder.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
    End Function

    ''' <summary>Profile INI as readConfigProfile reads it: key list with NUL, names in any case, section delete.</summary>
    <Fact>
    Public Sub IniKeepsWindowsProfileSemantics()
        Dim f As String = TempFile(".ini")
        IO.INIWrite(f, "receiving_fields", "1", "[scan.barcode]|barcode")
        IO.INIWrite(f, "receiving_fields", "2", " ""quoted"" ")
        IO.INIWrite(f, "other", "x", "y")
        ' A read without a key lists the section's key names, each ended by NUL, so the split
        ' gives "1", "2" and a trailing empty string. The lookup also ignores the section name's
        ' case.
        Assert.Equal(New String() {"1", "2", ""}, IO.INIRead(f, "receiving_Fields").Split(ChrW(0)))
        ' The surrounding spaces and quotes are stripped, so ' "quoted" ' reads back as quoted.
        Assert.Equal("quoted", IO.INIRead(f, "RECEIVING_FIELDS", "2", "d"))
        ' Nothing as both key and value deletes the whole section. After that the key list is
        ' empty, and a key read falls back to the default "d".
        IO.INIWrite(f, "receiving_fields", Nothing, Nothing)
        Assert.Equal("", IO.INIRead(f, "receiving_fields"))
        Assert.Equal("d", IO.INIRead(f, "receiving_fields", "1", "d"))
        ' The other section survives the delete, and its key name matches regardless of case.
        Assert.Equal("y", IO.INIRead(f, "other", "X", "d"))
    End Sub

    ''' <summary>A password saved as writeConfigProfile stores it reads back through readConfigProfile.</summary>
    <Fact>
    Public Sub StoredPasswordReadsBack()
        Dim f As String = TempFile(".ini")
        IO.INIWrite(f, "SCANNER", "MODEL", "FILE")
        ' The password is stored as crypt[...] around its 3DES text. The euro sign checks that a
        ' non-ASCII character survives the round trip.
        IO.INIWrite(f, "export_mail", "password", "crypt[" & Allg.cryptStringWith3Des("Geheim€1", "RALMETEC") & "]")
        Dim p As New RALMETEC.profile_structure
        Assert.True(RALMETEC.RalmetecV8.Allg.readConfigProfile(f, False, p))
        Assert.Equal("Geheim€1", p.MailPassword)
    End Sub

    ''' <summary>An import file becomes rows of act_dtScans; a failed check marks its row not to be sent.</summary>
    <Fact>
    Public Sub ImportFileRowsLandInScanTableWithCheckStatus()
        Dim f As String = TempFile(".csv")
        ' The first line's code is all digits and the second's is not.
        File.WriteAllLines(f, {"123;x", "abc;y"})
        Dim p As New RALMETEC.profile_structure
        p.FieldPropertyString = {
            "[import.1]|code|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|1|^[0-9]+$|0||0|[col.code]|OK|0||1|[col.state]|ERROR|0",
            "[import.2]|state|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|0|[0-9]+|0||0|[col.state]|OK|0||0|[col.state]|ERROR|0"}
        p.FieldCount = 2
        p.ImportTrenner = ";"
        p.ImportFields = "1,2"
        ' The receiver runs against these shared fields, so they are set before it is built.
        Decl.GetField("profile").SetValue(Nothing, p)
        Decl.GetField("translate").SetValue(Nothing, New KeyResources())

        Assert.True(New RALMETEC.cReceiver(New NoView()).ReceivingRecords(RALMETEC.ReadModes.FromImportFile, "-1", f, Nothing))

        Dim dt As DataTable = CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal({"123", "x", "0"}, dt.Rows(0).ItemArray.Select(Function(o) o.ToString).ToArray)
        ' Each row holds the two imported columns and a status. "123" keeps its values with status
        ' 0, while "abc" fails the first field's ^[0-9]+$ check, so its state column becomes ERROR
        ' and its status 3.
        Assert.Equal({"abc", "ERROR", "3"}, dt.Rows(1).ItemArray.Select(Function(o) o.ToString).ToArray)
    End Sub

    ''' <summary>A number formatted with "#" keeps its decimal point under a culture that writes the currency symbol
    ''' before the amount.</summary>
    <Fact>
    Public Sub ImportedNumberKeepsItsDecimalsUnderAnEnglishCulture()
        Dim f As String = TempFile(".csv")
        ' The first line is not expected as a data row, because row 0 must hold the number.
        File.WriteAllLines(f, {"menge", "12.5"})
        Dim p As New RALMETEC.profile_structure
        p.FieldPropertyString = {"[import.menge]|menge|0|0|0|1|8|0|#0.00|0|0|=|=|=|=|=|1|1|0||0||0|[col.menge]|OK|0||0|[col.menge]|ERROR|0"}
        p.FieldCount = 1
        p.ImportTrenner = ";"
        p.ImportFields = "menge"
        Decl.GetField("profile").SetValue(Nothing, p)
        Decl.GetField("translate").SetValue(Nothing, New KeyResources())
        ' The culture is restored in Finally so that later code on this thread does not run under
        ' en-US, even if the read throws.
        Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Assert.True(New RALMETEC.cReceiver(New NoView()).ReceivingRecords(RALMETEC.ReadModes.FromImportFile, "-1", f, Nothing))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try

        Dim dt As DataTable = CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
        ' Under en-US the decimal point stays ".", so 12.5 under #0.00 gives 12.50, right-aligned
        ' to eight characters with three leading spaces.
        Assert.Equal("   12.50", dt.Rows(0)(0).ToString)
    End Sub
End Class
