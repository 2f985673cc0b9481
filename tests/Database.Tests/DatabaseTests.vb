Imports System.Data
Imports System.Data.Odbc
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports IWR_ALLG_WIN.IWR_WIN
Imports Xunit

''' <summary>
''' Debian's PostgreSQL on 127.0.0.1 (free port, data in a temp folder, password login), run as the
''' postgres user when the tests run as root. Holds the sink's table, the lookup table and a function
''' the profile calls after the rows are written.
''' </summary>
Public Class PgServer
    Implements IDisposable

    ''' <summary>
    ''' One password serves the password file initdb reads, the ODBC connection string in Query and
    ''' the profiles the tests write, so all three must stay equal.
    ''' </summary>
    Public Const Password As String = "Geheim1"
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' Each fixture gets its own folder under the temp path, which holds the password file, the
    ''' cluster data, the server log and the server's Unix socket (-k).
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "pg" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Takes the greatest folder name by string comparison under /usr/lib/postgresql, so the tools
    ''' come from one installed server version.
    ''' </summary>
    Private ReadOnly bin As String = Directory.GetDirectories("/usr/lib/postgresql").Max() & "/bin/"

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "/pw", Password)
        ' Binding to port 0 lets the system pick a free port; the listener stops at once so the
        ' server can bind that port itself.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Port = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        ' PostgreSQL's tools refuse to run as root, so Pg runs them as the postgres user, which
        ' must then own the folder it writes into.
        If Environment.UserName = "root" Then Run("chown", "-R postgres " & dir)
        ' The superuser gets the same login name the tests connect with, and scram-sha-256 makes
        ' every connection present the password from the file.
        Pg("initdb", $"-D {dir}/data -U ralmetec -A scram-sha-256 --pwfile={dir}/pw -E UTF8")
        ' pg_ctl -w returns only once the server accepts connections, and listen_addresses keeps
        ' it on loopback at the chosen port.
        Pg("pg_ctl", $"-D {dir}/data -l {dir}/log -w -o ""-p {Port} -k {dir} -c listen_addresses=127.0.0.1"" start")
        ' The new database is created from the default "postgres" database because Query's default
        ' database does not exist yet.
        Query("CREATE DATABASE ralmetec", "postgres")
        ' mark_sent adds one sendlog row per call and returns 1, so counting sendlog rows counts
        ' the calls of the profile's stored procedure; articles holds the single row the lookup
        ' test expects.
        Query("CREATE TABLE scans (code varchar(20), stamp timestamp, note varchar(40), amount numeric(10,2));" &
              "CREATE TABLE articles (code varchar(20), name varchar(40)); INSERT INTO articles VALUES ('4711', 'Schraube M4');" &
              "CREATE TABLE sendlog (at timestamp);" &
              "CREATE FUNCTION mark_sent() RETURNS integer LANGUAGE sql AS $$ INSERT INTO sendlog VALUES (now()) RETURNING 1 $$")
    End Sub

    ''' <summary>
    ''' Each call opens its own ODBC connection; Fill opens and closes it, and statements that
    ''' return no rows give an empty table.
    ''' </summary>
    Public Function Query(sql As String, Optional db As String = "ralmetec") As DataTable
        Dim dt As New DataTable
        ' The doubled braces give literal braces in the interpolated string, producing
        ' Driver={PostgreSQL Unicode}.
        Using con As New OdbcConnection($"Driver={{PostgreSQL Unicode}};Server=127.0.0.1;Port={Port};Database={db};UID=ralmetec;PWD={Password}")
            Dim da As New OdbcDataAdapter(sql, con)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Sub Pg(tool As String, args As String)
        If Environment.UserName = "root" Then Run("runuser", "-u postgres -- " & bin & tool & " " & args) Else Run(bin & tool, args)
    End Sub

    ''' <summary>
    ''' Both output streams are captured so that a failing initdb or pg_ctl puts its own messages
    ''' into the thrown exception.
    ''' </summary>
    Private Shared Sub Run(file As String, args As String)
        Dim psi As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Dim err As String = p.StandardError.ReadToEnd() & p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(file & " " & args & ": " & err)
        End Using
    End Sub

    ''' <summary>
    ''' The server is stopped and waited for before its data folder is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Pg("pg_ctl", $"-D {dir}/data -m fast -w stop")
        Directory.Delete(dir, True)
    End Sub
End Class

''' <summary>
''' One PgServer is shared by all tests of this class, so each test writes rows with its own codes
''' (O'Brien, 4712, D1, N1, MTrue, MFalse) and selects only those.
''' </summary>
Public Class DatabaseTests
    Implements IClassFixture(Of PgServer)

    ''' <summary>
    ''' The module's shared fields translate, profile and ralmetec are set and read by reflection on
    ''' this type.
    ''' </summary>
    Private Shared ReadOnly Decl As Type = GetType(RALMETEC.cSender).Assembly.GetType("RALMETEC.modDeclarations")
    Private ReadOnly pg As PgServer

    Public Sub New(pg As PgServer)
        Me.pg = pg
        ' xUnit builds a new instance for each test, so translate is set again before every test.
        Decl.GetField("translate").SetValue(Nothing, New KeyResources())
    End Sub

    ''' <summary>A profile with both database parts pointing at the test server, read as the program reads it.</summary>
    Private Function LoadProfile() As RALMETEC.profile_structure
        ' Each call writes a fresh ini file with a unique name, so no two tests share a profile
        ' file.
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
        IO.INIWrite(f, "SCANNER", "MODEL", "FILE")
        IO.INIWrite(f, "receiving_fields", "1", "|code|0|0|0|0|0|0||0|0|=|=|=|=|=|1|1|0|")
        IO.INIWrite(f, "receiving_fields", "2", "[lookup.name]|name|0|0|0|0|0|0||0|0|=|=|=|=|=|1|0|0|")
        ' Both the export section and the lookup section get the same connection keys, all
        ' pointing at the fixture's server.
        For Each s As String In {"export_db", "lookup"}
            For Each kv As String() In {({"enabled", "1"}), ({"type", "PostgreSQL"}), ({"server", "127.0.0.1"}), ({"port", pg.Port.ToString}),
                                        ({"servermode", "1"}), ({"dbname", "ralmetec"}), ({"user", "ralmetec"}), ({"password", PgServer.Password})}
                IO.INIWrite(f, s, kv(0), kv(1))
            Next
        Next
        IO.INIWrite(f, "export_db", "catalog", "scans")
        ' After the rows are written this statement runs; the first test checks that it ran once.
        IO.INIWrite(f, "export_db", "storedprocedure", "SELECT mark_sent()")
        IO.INIWrite(f, "lookup", "catalog", "articles")
        IO.INIWrite(f, "lookup", "key", "code")
        IO.INIWrite(f, "lookup", "value", "[col.code]")
        IO.INIWrite(f, "lookup", "viewfields", "name")
        Dim p As New RALMETEC.profile_structure
        Assert.True(RALMETEC.RalmetecV8.Allg.readConfigProfile(f, False, p))
        ' The profile is also stored in the module's shared field, so code that takes no profile
        ' argument, such as ReceivingRecords, sees the same settings.
        Decl.GetField("profile").SetValue(Nothing, p)
        Return p
    End Function

    ''' <summary>Connection settings from the profile, set as cSender.send_toDB sets them.</summary>
    Private Function Connect(p As RALMETEC.profile_structure, db As RALMETEC.DBConnection) As RALMETEC.ConParams
        ' getConnections runs first so that getParamObject can find the parameter object for the
        ' profile's database type.
        db.getConnections()
        Dim cp As RALMETEC.ConParams = db.getParamObject(p.dbType)
        cp.UseServerAdress = p.dbServerMode : cp.ServerAdress = p.dbServer : cp.ServerPort = p.dbPort
        cp.DatabaseName = p.dbName : cp.UserName = p.dbUser : cp.UserPassword = p.dbPassword
        Return cp
    End Function

    ''' <summary>Send from the scan list: rows inserted with parameters (a quote and an empty cell kept), then the profile's function called once.</summary>
    <Fact>
    Public Sub SendInsertsScansAndCallsFunction()
        Dim p As RALMETEC.profile_structure = LoadProfile()
        Dim dt As New DataTable("Scans")
        ' Status is not a column of scans; the send has to write the other columns without failing
        ' on it.
        For Each c As String In {"code", "stamp", "note", "Status"}
            dt.Columns.Add(c, GetType(String))
        Next
        ' The apostrophe and the DBNull note check that values go through parameters unchanged and
        ' that an empty cell becomes NULL.
        dt.Rows.Add("O'Brien", "2024-05-06 07:08:09", DBNull.Value, "0")
        dt.Rows.Add("4712", "2024-05-06 18:00:01", "x", "0")

        Assert.True(New RALMETEC.cSender(New NoView()).Main_DataSend(dt, p, Nothing))

        ' ORDER BY stamp puts the 07:08:09 row first; through this driver the boolean "note IS
        ' NULL" comes back as "1" or "0".
        Dim rows As DataTable = pg.Query("SELECT code, to_char(stamp, 'HH24:MI:SS') AS t, note IS NULL AS n FROM scans WHERE code IN ('O''Brien', '4712') ORDER BY stamp")
        Assert.Equal({"O'Brien", "07:08:09", "1"}, rows.Rows(0).ItemArray.Select(Function(o) o.ToString).ToArray)
        Assert.Equal({"4712", "18:00:01", "0"}, rows.Rows(1).ItemArray.Select(Function(o) o.ToString).ToArray)
        ' A count of 1 for two rows shows that the function is called once per send, not once per
        ' row.
        Assert.Equal("1", pg.Query("SELECT count(*) FROM sendlog").Rows(0)(0).ToString)
    End Sub

    ''' <summary>A Date column keeps its time of day.</summary>
    <Fact>
    Public Sub WriteDataKeepsTimeOfDateColumn()
        Dim db As New RALMETEC.DBConnection
        Dim cp As RALMETEC.ConParams = Connect(LoadProfile(), db)
        Dim dt As New DataTable
        dt.Columns.Add("code", GetType(String))
        dt.Columns.Add("stamp", GetType(Date))
        dt.Rows.Add("D1", New Date(2024, 5, 6, 13, 14, 15))

        Assert.True(db.writeData("scans", dt, cp), db.getErrorMessage)
        Assert.Equal("2024-05-06 13:14:15", pg.Query("SELECT to_char(stamp, 'YYYY-MM-DD HH24:MI:SS') FROM scans WHERE code = 'D1'").Rows(0)(0).ToString)
    End Sub

    ''' <summary>A type without parameters writes the SQL text itself: an empty cell becomes NULL.</summary>
    <Fact>
    Public Sub WriteDataWithoutParametersWritesNull()
        Dim db As New RALMETEC.DBConnection
        Dim cp As RALMETEC.ConParams = Connect(LoadProfile(), db)
        ' With CanParameters set to False, writeData has to build the SQL text itself instead of
        ' binding parameters.
        cp.CanParameters = False
        Dim dt As New DataTable
        dt.Columns.Add("code", GetType(String))
        dt.Columns.Add("note", GetType(String))
        dt.Rows.Add("N1", DBNull.Value)

        Assert.True(db.writeData("scans", dt, cp), db.getErrorMessage)
        Assert.Equal("1", pg.Query("SELECT note IS NULL FROM scans WHERE code = 'N1'").Rows(0)(0).ToString)
    End Sub

    ''' <summary>Under a German culture a decimal column is written with its decimal point, with and without parameters.</summary>
    <Fact>
    Public Sub WriteDataKeepsDecimalsUnderAGermanCulture()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE uses a comma as its decimal separator, so text formatted with the current culture
        ' would come out as "12,5".
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            For Each withParameters As Boolean In {True, False}
                Dim db As New RALMETEC.DBConnection
                Dim cp As RALMETEC.ConParams = Connect(LoadProfile(), db)
                cp.CanParameters = withParameters
                Dim dt As New DataTable
                dt.Columns.Add("code", GetType(String))
                dt.Columns.Add("amount", GetType(Decimal))
                ' Boolean.ToString gives "True" or "False", so the two passes write the codes
                ' MTrue and MFalse, which the query below matches.
                dt.Rows.Add("M" & withParameters.ToString, 12.5D)

                Assert.True(db.writeData("scans", dt, cp), db.getErrorMessage)
                ' numeric(10,2) stores 12.5 as 12.50, and that is how its text form reads back.
                Assert.Equal("12.50", pg.Query($"SELECT amount::text FROM scans WHERE code = 'M{withParameters}'").Rows(0)(0).ToString)
            Next
        Finally
            ' The thread's culture is restored even when an assertion fails.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A manually entered key is looked up: the configured field gets the article's name.</summary>
    <Fact>
    Public Sub LookupFillsFieldOfEnteredKey()
        ' The lookup reports a failed connect in a message box, which would hold the test: check first.
        Dim db As New RALMETEC.DBConnection
        Assert.True(db.testConnection(Connect(LoadProfile(), db)), db.getErrorMessage)
        ' The entry gives 4711 for the code field; ReceivingRecords adds a row to the shared scan
        ' table and fills the looked-up field.
        Assert.True(New RALMETEC.cReceiver(New NoView()).ReceivingRecords(RALMETEC.ReadModes.ManualEntry, "", "code={4711/}", Nothing))

        Dim dt As DataTable = CType(Decl.GetField("ralmetec").GetValue(Nothing), RALMETEC.ralmetec_structure).act_dtScans
        ' The entered record is the last row; its first two columns are the code and the name from
        ' the lookup.
        Dim last As DataRow = dt.Rows(dt.Rows.Count - 1)
        Assert.Equal({"4711", "Schraube M4"}, {last(0).ToString, last(1).ToString})
    End Sub
End Class
