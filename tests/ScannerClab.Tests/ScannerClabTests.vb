Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Run as "mono ScannerClab.Tests.dll &lt;driver dll&gt; &lt;port&gt; read|delete" with the pty shim preloaded: loads the
''' driver with the program's ScannerFactory (Assembly.LoadFile, first exported type with an interface named
''' IScanner), connects, reads or deletes, closes, and prints what it got.
''' </summary>
Module DriverRun
    Function Main(args() As String) As Integer
        Dim scanner As ScannerInterface.IScanner = Global.RALMETEC.ScannerFactory.getInstance().getScanner(args(0))
        Console.WriteLine(scanner.GetType().FullName)
        scanner.Init(args(1), 9600)
        scanner.OpenConn()
        If args(2) = "read" Then
            Console.WriteLine("ReadAll=" & scanner.ReadAll())
            For Each row As DataRow In scanner.pInhaltAll.Rows
                Console.WriteLine(CDate(row("scan.timestamp")).ToString("yyyy-MM-dd HH:mm:ss") & "|" & row("scan.codetype").ToString() & "|" & row("scan.barcode").ToString() & "|" & row("scan.comport").ToString())
            Next
        Else
            Console.WriteLine("ClearData=" & scanner.ClearData())
        End If
        scanner.CloseConn()
        Return 0
    End Function
End Module

''' <summary>
''' The cradle stand-in: builds the pty shim with gcc, makes the pty pair with socat (the program's end is COM7 in a
''' temporary folder) and starts stubs/ClabCradle/cradle.py on the other end.
''' </summary>
Public Class CradleFixture
    Implements IDisposable
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "clab-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Store As String = Path.Combine(Dir, "barcodes.txt")
    Private ReadOnly stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "stubs", "ClabCradle"))
    Private ReadOnly socat As Process
    Private ReadOnly cradle As Process

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Dim gcc As Process = Process.Start("gcc", "-shared -fPIC -o " & Path.Combine(Dir, "ptyshim.so") & " " & Path.Combine(stubs, "ptyshim.c") & " -ldl")
        gcc.WaitForExit()
        socat = Process.Start("socat", "pty,rawer,link=" & Path.Combine(Dir, "COM7") & " pty,rawer,link=" & Path.Combine(Dir, "cradle"))
        For i As Integer = 1 To 50
            If File.Exists(Path.Combine(Dir, "cradle")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        cradle = Process.Start(New ProcessStartInfo("python3", Path.Combine(stubs, "cradle.py") & " " & Path.Combine(Dir, "cradle") & " " & Store) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        cradle.StandardOutput.ReadLine() ' "ready": the line is set up, nothing sent from now on is lost
    End Sub

    ''' <summary>Runs DriverRun in a process of its own, with the shim preloaded and COM7 pointing at the pty.</summary>
    Public Function RunDriver(command As String) As String()
        Dim start As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly().Location & """ """ &
            Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "RALMETEC", "scanner", "CLAB", "scannerCLAB.dll")) & """ 7 " & command) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("LD_PRELOAD") = Path.Combine(Dir, "ptyshim.so")
        start.EnvironmentVariables("SCANNER_PORT_COM7") = Path.Combine(Dir, "COM7")
        Using run As Process = Process.Start(start)
            Dim output As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        cradle.Kill()
        socat.Kill()
        cradle.WaitForExit()
        socat.WaitForExit()
        Directory.Delete(Dir, True)
    End Sub
End Class

Public Class ScannerClabTests
    Implements IClassFixture(Of CradleFixture)
    Private ReadOnly cradle As CradleFixture

    Public Sub New(cradle As CradleFixture)
        Me.cradle = cradle
        ' The second scan begins with the reply word OVER and is still a scan, not the end of the transfer.
        File.WriteAllText(cradle.Store, "2024-05-01 10:00:00;EAN-13;4006381333931" & vbLf & "2024-05-01 10:00:05;Code 128;OVERSIZE-7" & vbLf & "2024-05-01 10:01:00;EAN-8;96385074" & vbLf)
    End Sub

    <Fact>
    Public Sub ReadAllPutsTheCradlesScansIntoInhaltAll()
        Assert.Equal({"ScannerClab.CLABBARCODESCANNER", "ReadAll=True",
                      "2024-05-01 10:00:00|EAN-13|4006381333931|7",
                      "2024-05-01 10:00:05|Code 128|OVERSIZE-7|7",
                      "2024-05-01 10:01:00|EAN-8|96385074|7"}, cradle.RunDriver("read"))
    End Sub

    <Fact>
    Public Sub ClearDataEmptiesTheCradle()
        Assert.Equal({"ScannerClab.CLABBARCODESCANNER", "ClearData=True"}, cradle.RunDriver("delete"))
        Assert.Equal("", File.ReadAllText(cradle.Store))
    End Sub
End Class
