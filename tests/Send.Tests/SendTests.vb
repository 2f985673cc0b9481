Imports System.Data
Imports System.IO
Imports System.Net.Sockets
Imports Azure.Storage.Blobs
Imports Xunit

''' <summary>
''' Send as the main window runs it: the profile read by readConfigProfile, the scans imported into the scan list by
''' cReceiver, then cSender.Main_DataSend, against servers started on 127.0.0.1.
''' </summary>
Public Class SendTests
    Implements IDisposable

    ''' <summary>
    ''' The program's module type is found by name and used through reflection to set the program's
    ''' global fields.
    ''' </summary>
    Private Shared ReadOnly Decl As Type = GetType(RALMETEC.cSender).Assembly.GetType("RALMETEC.modDeclarations")
    ''' <summary>
    ''' The path ends in "/" because files are addressed by concatenation, as in tmp &amp; name
    ''' &amp; ".ini".
    ''' </summary>
    Private ReadOnly tmp As String = Path.Combine(Path.GetTempPath(), "send-" & Guid.NewGuid().ToString("N")) & "/"
    ''' <summary>
    ''' The receiver and the sender both report to this view. Icons reads the table it last showed.
    ''' </summary>
    Private ReadOnly view As New NoView()

    Public Sub New()
        Directory.CreateDirectory(tmp)
        Decl.GetField("translate").SetValue(Nothing, New KeyResources())
        ' The edits to r reach the program only through the SetValue call at the end of the
        ' constructor.
        Dim r As RALMETEC.ralmetec_structure = CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure)
        ' The program folder is the RALMETEC output next to the test output folder, which is where
        ' loadAddOn and related lookups run from.
        r.sPathProg = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "RALMETEC"))
        r.sPathApp = tmp
        r.sPathProfile = tmp
        ' Clearing the scan table means each test starts without the previous test's scans. The
        ' receiver fills it again and Scans reads it back.
        r.act_dtScans = Nothing
        ' No shop user by default. Only the add-on test sets one.
        r.sActWebShopUser = ""
        Decl.GetField("ralmetec").SetValue(Nothing, r)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A failure during cleanup is ignored, so it cannot fail a test that already passed.
        Try
            Directory.Delete(tmp, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The table is read fresh from the global each time, because importing places a new table
    ''' there.
    ''' </summary>
    Private Shared ReadOnly Property Scans As DataTable
        Get
            Return CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
        End Get
    End Property

    ''' <summary>Writes profile name.ini: fields code (checked to be numeric when check is 1; a failing row is not sent)
    ''' and menge, import of "code;menge" lines, then the sink sections given.</summary>
    Private Sub Profile(name As String, ParamArray lines() As String)
        ' Check 0 and condition "=" mean no numeric check on the code and no routing of rows to
        ' another profile.
        Profile(name, 0, "=", lines)
    End Sub

    ''' <summary>
    ''' The field lines are pipe-separated. The 12th entry of field 1 takes the condition, for
    ''' example "4712=Lager" sends code 4712 to profile Lager, and the check flag enables the
    ''' ^[0-9]+$ pattern. The sink sections are appended after the import settings.
    ''' </summary>
    Private Sub Profile(name As String, check As Integer, condition As String, ParamArray lines() As String)
        File.WriteAllLines(tmp & name & ".ini", {"[SCANNER]", "MODEL=FILE", "[misc]", "scanlog=0", "[receiving_fields]",
            "1=[import.1]|code|0|0|0|0|0|0||0|0|" & condition & "|=|=|=|=|1|1|" & check & "|^[0-9]+$|0||0|[col.code]|OK|0||1|[col.menge]|ERROR|0",
            "2=[import.2]|menge|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|0||0||0|[col.menge]|OK|0||0|[col.menge]|ERROR|0",
            "[import_file]", "fields=1,2", "separator=;"}.Concat(lines))
    End Sub

    ''' <summary>Reads the profile as the main profile, which the program keeps in modDeclarations.profile.</summary>
    Private Shared Function Load(name As String) As RALMETEC.profile_structure
        ' As in the program, an empty profile is first stored as the global. The profile read in
        ' is then stored there too, since program code reads the main profile from the global.
        Dim p As New RALMETEC.profile_structure With {.FieldPropertyString = {}}
        Decl.GetField("profile").SetValue(Nothing, p)
        Assert.True(RALMETEC.RalmetecV8.Allg.readConfigProfile(name, True, p))
        Decl.GetField("profile").SetValue(Nothing, p)
        Return p
    End Function

    ''' <summary>
    ''' The steps run in order: load the profile, write scans.txt, import it with port "-1" into the
    ''' global scan table, then send that table with a fresh ListLabel set as pLL.
    ''' </summary>
    Private Function Send(name As String, scans() As String, Optional addOn As RALMETEC.AddOn = Nothing) As Boolean
        Dim p As RALMETEC.profile_structure = Load(name)
        File.WriteAllLines(tmp & "scans.txt", scans)
        Assert.True(New RALMETEC.cReceiver(view).ReceivingRecords(RALMETEC.ReadModes.FromImportFile, "-1", tmp & "scans.txt", Nothing))
        Return New RALMETEC.cSender(view) With {.pLL = New combit.ListLabel23.ListLabel()}.Main_DataSend(SendTests.Scans, p, addOn)
    End Function

    ''' <summary>The status column of the rows the list shows last.</summary>
    Private Function Icons() As String()
        ' The last column of the shown table holds the status. The asserts expect "1" for a row
        ' sent and "2" when the send failed.
        Return view.Shown.Rows.Cast(Of DataRow).Select(Function(r) r(r.Table.Columns.Count - 1).ToString).ToArray
    End Function

    ''' <summary>A browser for xdg-open (BROWSER) that notes each address it is given.</summary>
    Private Function Browser() As String
        ' A shell script that appends its first argument to opened.txt. chmod must finish before
        ' the script is used, which is why WaitForExit is called.
        File.WriteAllText(tmp & "browser.sh", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & tmp & "opened.txt" & vbLf)
        Process.Start("chmod", "+x " & tmp & "browser.sh").WaitForExit()
        ' The variable is process-wide, so processes that the program starts inherit it.
        Environment.SetEnvironmentVariable("BROWSER", tmp & "browser.sh")
        Return tmp & "opened.txt"
    End Function

    Private Shared Function ReadOpened(file As String) As String
        ' Polls for up to 50 × 100 ms = 5 s, because the browser script runs on its own.
        ' Unescaping lets percent-encoded addresses compare as written, and "" is returned on
        ' timeout so the assert fails with a readable difference.
        For i As Integer = 1 To 50
            If IO.File.Exists(file) Then Return Uri.UnescapeDataString(IO.File.ReadAllText(file))
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub SendWritesTheTemplateFileThenMailsAndUploadsIt()
        ' Each server gets a free port for {0} and its own folder for {1}.
        Using ftp As New LocalServer("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p {0} -w -d {1} -u ral -P ftp-test"),
              smtp As New LocalServer("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:{0} -c aiosmtpd.handlers.Mailbox {1}/mail")
            ' The FTP root needs the "in" folder, because the profile uploads to path=in/.
            Directory.CreateDirectory(Path.Combine(ftp.Dir, "in"))
            ' The file template has a top, a body line per row and a bottom. "[13]" in the top
            ' becomes CR LF, while the other lines end in LF. Rows "4711;3" and "4712;1" give "1:
            ' 4711;3" and "2: 4712;1".
            Profile("Main",
                "[export_file]", "enabled=1", "path=" & tmp & "out", "file=scans.txt", "mode=0", "format_v=1",
                "format_v_top=Lieferung[13]Code;Menge", "format_v_body=[col.row]: [col.code];[col.menge]", "format_v_bottom=Ende",
                "[export_mail]", "enabled=1", "smtp=127.0.0.1:" & smtp.Port, "sender=scanner@localhost", "mailto=lager@localhost",
                "subject=Scans [col.code]", "body=Anbei", "sendasattachment=1",
                "[export_ftp]", "enabled=1", "server=ftp://127.0.0.1/", "port=" & ftp.Port, "user=ral", "password=ftp-test",
                "passiv=1", "ascii=1", "path=in/")

            Assert.True(Send("Main", {"4711;3", "4712;1"}))

            Dim written As String = File.ReadAllText(tmp & "out/scans.txt")
            Assert.Equal("Lieferung" & vbCrLf & "Code;Menge" & vbLf & "1: 4711;3" & vbLf & "2: 4712;1" & vbLf & "Ende" & vbLf, written)
            ' ASCII mode: the server stores the line ends as its own.
            Assert.Equal(written.Replace(vbCrLf, vbLf), File.ReadAllText(Path.Combine(ftp.Dir, "in", "scans.txt")))
            ' Single requires exactly one mail in the mailbox's "new" folder. [col.code] in the
            ' subject is filled from the first row, giving "Scans 4711".
            Dim mail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(smtp.Dir, "mail", "new")).Single)
            Assert.Contains("Subject: Scans 4711", mail)
            Assert.Contains("scans.txt", mail)
            Assert.Equal({"1", "1"}, Icons())
        End Using
    End Sub

    ''' <summary>The print stand-in gets the rows through the profile's layout, in the profile's order.</summary>
    <Fact>
    Public Sub PrintUsesTheLayoutAndOrder()
        ' An empty layout file is enough. The printed rows are expected in LISTLABEL_PRINT_DIR as
        ' a single Etikett_*.txt file.
        Directory.CreateDirectory(tmp & "reports")
        File.WriteAllText(tmp & "reports/Etikett.lbl", "")
        Environment.SetEnvironmentVariable("LISTLABEL_PRINT_DIR", tmp & "print")
        Profile("Main", "[export_print]", "enabled=1", "layout=Etikett", "type=1", "order=code DESC")

        Assert.True(Send("Main", {"4711;3", "4712;1"}))

        Dim printed() As String = File.ReadAllLines(Directory.GetFiles(tmp & "print", "Etikett_*.txt").Single)
        ' After the "[Scans]" line come a header of field names and then the rows in "code DESC"
        ' order, so 4712 comes before 4711.
        Assert.Equal({"code" & vbTab & "menge", "4712" & vbTab & "1", "4711" & vbTab & "3"}, printed.Skip(Array.IndexOf(printed, "[Scans]") + 1))
    End Sub

    ''' <summary>A field line of an older profile, without condition entries, loads: the compatibility step pads it.</summary>
    <Fact>
    Public Sub OlderProfileWithoutConditionEntriesLoads()
        ' A field line with just two entries, the import source and the name.
        File.WriteAllLines(tmp & "Alt.ini", {"[SCANNER]", "MODEL=FILE", "[receiving_fields]", "1=[import.1]|code"})
        ' After padding, the short line still loads as one field.
        Assert.Equal(1, Load("Alt").FieldCount)
    End Sub

    ''' <summary>Rows whose code matches a condition go to that profile; its failure (FTP server down) stays the
    ''' result although the remaining rows are sent, and every row of the list then shows the error.</summary>
    <Fact>
    Public Sub ConditionProfileFailureIsKeptAndShown()
        ' Lager's FTP target is a port taken from FreePort, whose listener is already stopped, so
        ' nothing accepts the upload and Lager's send fails after lager.csv is written.
        Profile("Lager", "[export_file]", "enabled=1", "path=" & tmp, "file=lager.csv", "mode=0", "format_t=1", "format_t_char=;",
                "[export_ftp]", "enabled=1", "server=ftp://127.0.0.1/", "port=" & LocalServer.FreePort(), "passiv=1", "path=in/")
        ' Main's condition "4712=Lager" hands code 4712 to Lager. The other rows go to rest.csv.
        Profile("Main", 0, "4712=Lager", "[export_file]", "enabled=1", "path=" & tmp, "file=rest.csv", "mode=0", "format_t=1", "format_t_char=;")

        ' The send returns False although rest.csv is written, because Lager's failure is kept as
        ' the overall result.
        Assert.False(Send("Main", {"4711;3", "4712;1", "4713;2"}))

        Assert.Equal({"4712;1"}, File.ReadAllLines(tmp & "lager.csv"))
        Assert.Equal({"4711;3", "4713;2"}, File.ReadAllLines(tmp & "rest.csv"))
        Assert.Equal({"2", "2", "2"}, Icons())
    End Sub

    ''' <summary>One file per value of [col.code]: a group that cannot be written fails the send though a later one is written.</summary>
    <Fact>
    Public Sub GroupedFileFailureIsKept()
        ' The file name comes from [col.menge]: "fehlt/1" names a file in a folder that does not
        ' exist, so that group fails, while "2" gives 2.csv.
        Profile("Main", "[export_file]", "enabled=1", "path=" & tmp, "file=[col.menge].csv", "mode=0", "format_t=1", "format_t_char=;")

        Assert.False(Send("Main", {"4711;fehlt/1", "4712;2"}))

        Assert.Equal({"4712;2"}, File.ReadAllLines(tmp & "2.csv"))
        Assert.Equal({"2", "2"}, Icons())
    End Sub

    <Fact>
    Public Sub ScriptUploadReachesTheWebShop()
        ' Repo is two folders above the test output. The --field value matches the profile's
        ' formname "datei".
        Using shop As New LocalServer("/usr/bin/python3", Path.Combine(Repo, "stubs", "WebShop", "webshop.py") & " --port {0} --dir {1} --field datei")
            Profile("Main", "[export_file]", "enabled=1", "path=" & tmp, "file=scans.csv", "mode=0", "format_t=1", "format_t_char=;",
                    "[export_web]", "enabled=1", "script_enabled=1", "url=http://127.0.0.1:" & shop.Port & "/upload.php",
                    "formname=datei", "retstring=http://127.0.0.1", "browserstart=0")

            Assert.True(Send("Main", {"4711;3"}))

            ' The shop saved the uploaded scans.csv, holding the one row with an LF line end.
            Assert.Equal("4711;3" & vbLf, File.ReadAllText(Path.Combine(shop.Dir, "uploads", "scans.csv")))
        End Using
    End Sub

    ''' <summary>The add-on gets the main and item parameters of the rows sent (not of a row its check keeps back) and
    ''' the web shop login; after it the shop page opens in the system browser.</summary>
    <Fact>
    Public Sub AddOnSendsTheRowsSentAndOpensTheShop()
        Using shop As New LocalServer("/usr/bin/python3", Path.Combine(Repo, "stubs", "WebShop", "webshop.py") & " --port {0} --dir {1}")
            Dim opened As String = Browser()
            ' Check 1 makes the code match ^[0-9]+$, so "abc;9" is kept back. Each sent row
            ' contributes "code x menge" as an item parameter.
            Profile("Main", 1, "=", "[export_web]", "enabled=1", "addon_enabled=1", "addon_dll=WebShopAddOn", "browserstart=2",
                    "url=http://127.0.0.1:" & shop.Port & "/addon", "addon_main=[app.webshopuser]", "addon_items=[col.code]x[col.menge]")
            ' The shop user is stored in the global before the send, for [app.webshopuser] to pick
            ' up.
            Dim r As RALMETEC.ralmetec_structure = CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure)
            r.sActWebShopUser = "kunde7"
            Decl.GetField("ralmetec").SetValue(Nothing, r)
            Dim p As RALMETEC.profile_structure = Load("Main")
            ' The AddOn wraps the DLL named in the profile and takes its shop address and
            ' parameter templates from the profile just loaded.
            Dim addOn As New RALMETEC.AddOn(RALMETEC.RalmetecV8.Allg.loadAddOn(p.webAddOnDll)) With {
                .WebShopUrl = p.WebUrl, .MainParams = p.webAddOnMain, .ItemParams = p.webAddOnItems}

            Assert.True(Send("Main", {"abc;9", "4711;3", "4712;1"}, addOn))

            Dim request As String = File.ReadAllLines(Path.Combine(shop.Dir, "requests.jsonl")).Single
            ' The main parameter is the shop user. The items are only 4711x3 and 4712x1, so the
            ' "abc" row that failed the check is missing.
            Assert.Contains("""main"": [""kunde7""], ""item"": [""4711x3"", ""4712x1""]", request)
            Assert.Equal("http://127.0.0.1:" & shop.Port & "/addon" & vbLf, ReadOpened(opened))
        End Using
    End Sub

    ''' <summary>The free (JSON) request of the rows sent opens in the system browser.</summary>
    <Fact>
    Public Sub FreeRequestOfTheRowsSentOpensInTheBrowser()
        Dim opened As String = Browser()
        Profile("Main", 1, "=", "[export_web]", "enabled=1", "request_enabled=1", "reqfree_enabled=1", "browserstart=2",
                "url=http://127.0.0.1:9/api?scans=", "reqfree_header=[", "reqfree_body={""code"":""[col.code]""}", "reqfree_footer=]")

        Assert.True(Send("Main", {"abc;9", "4711;3"}))

        ' Header, one body per row sent and footer are joined into the address. Only 4711 passes
        ' the check, giving [{"code":"4711"}].
        Assert.Equal("http://127.0.0.1:9/api?scans=[{""code"":""4711""}]" & vbLf, ReadOpened(opened))
    End Sub

    <Fact>
    Public Sub IdentCloudUploadsMediaWithTagsAndMetadataAndDeletesThem()
        Using azurite As New LocalServer("azurite-blob", "--blobHost 127.0.0.1 --blobPort {0} --location {1} --skipApiVersionCheck --loose --silent")
            ' The Blob client is pointed at the local server's account endpoint on its free port.
            Dim connection As String = "DefaultEndpointsProtocol=http;AccountName=devstoreaccount1;AccountKey=Eby8vdM02xNOcqFlqUwJPLlmEtlCDXJ1OUzFT50uSRZ6IFsuFq2UVErCz4I6tq/K1SZFPTOtr/KBHBeksoGMGw==;BlobEndpoint=http://127.0.0.1:" & azurite.Port & "/devstoreaccount1;"
            ' The image lies one folder below the mediapath pattern. Its subfolder is kept under
            ' blobpath, giving lager/lot7/4711.jpg, and medialink [col.code] ties it to row 4711.
            Directory.CreateDirectory(tmp & "media/lot7")
            File.WriteAllText(tmp & "media/lot7/4711.jpg", "bild")
            Profile("Main", "[identcloud]", "enabled=1", "connectionstring=" & connection, "container=scans", "blobpath=lager",
                    "medialink=[col.code]", "mediapath=" & tmp & "media/*.jpg", "mediaindex=code=[col.code]", "mediameta=menge=[col.menge]")

            Assert.True(Send("Main", {"4712;1", "4711;3"}))

            Dim blob As BlobClient = New BlobContainerClient(connection, "scans").GetBlobClient("lager/lot7/4711.jpg")
            ' The metadata and the index tag come from row 4711: menge 3 and code 4711.
            Assert.Equal("3", blob.GetProperties().Value.Metadata("menge"))
            Assert.Equal("4711", blob.GetTags().Value.Tags("code"))
            ' The local media file is deleted after the upload.
            Assert.False(File.Exists(tmp & "media/lot7/4711.jpg"))
        End Using
    End Sub

    Private Shared ReadOnly Property Repo As String
        Get
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))
        End Get
    End Property
End Class

''' <summary>A server program (Debian's pyftpdlib and aiosmtpd, the web shop stand-in, npm's Azurite) on 127.0.0.1, on a
''' free port ({0} in the arguments) with its data in a temp folder ({1}); stopped and removed after the test.</summary>
Public Class LocalServer
    Implements IDisposable

    ''' <summary>
    ''' The port is picked before the process starts and passed to it as {0}.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort()
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "send-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly proc As Process

    Public Sub New(program As String, args As String)
        Directory.CreateDirectory(Dir)
        ' With UseShellExecute False the program is started directly, with the formatted arguments
        ' and no shell.
        proc = Process.Start(New ProcessStartInfo(program, String.Format(args, Port, Dir)) With {.UseShellExecute = False})
        ' Up to 300 tries 100 ms apart, about 30 s in all. A process that has already exited is
        ' reported with its exit code instead of being waited on.
        For i As Integer = 1 To 300
            If proc.HasExited Then Throw New Exception(program & " ended with " & proc.ExitCode)
            Try
                ' A connect that succeeds means the server is listening. The connection is closed
                ' at once.
                Using c As New TcpClient("127.0.0.1", Port)
                End Using
                Return
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException(program & " does not listen on " & Port)
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the operating system choose a free loopback port. The listener is stopped
        ' right after reading the port, so the server can bind it.
        Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        ' Assigning the function's name sets the return value without returning, so l.Stop() still
        ' runs.
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only if it is still running. The wait of up to 5 s lets it exit
        ' before its folder is deleted.
        If Not proc.HasExited Then
            proc.Kill()
            proc.WaitForExit(5000)
        End If
        Try
            Directory.Delete(Dir, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
