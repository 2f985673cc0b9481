Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports ErrorHandler2
Imports Xunit

''' <summary>
''' One SMTP server is shared by all tests of this class.
''' </summary>
Public Class ErrorHandler2Tests
    Implements IClassFixture(Of SmtpFixture)
    Private ReadOnly smtp As SmtpFixture

    Public Sub New(smtp As SmtpFixture)
        Me.smtp = smtp
    End Sub

    ''' <summary>Runs handleException as the program does; onTick sees the open forms until it returns True, then the
    ''' forms still without a result are closed one per tick, the topmost first, so each modal loop ends in turn.</summary>
    Private Shared Function ShowAndDrive(onTick As Func(Of Form(), Boolean)) As DialogResult
        ' The exception is thrown and caught so that it carries a stack trace, just as a real one
        ' reaching handleException does.
        Dim ex As Exception = Nothing
        Try
            Throw New InvalidOperationException("Datei fehlt")
        Catch e As Exception
            ex = e
        End Try
        ' A Windows Forms timer ticks on the UI thread, and the modal dialog's message loop keeps
        ' pumping those ticks while handleException blocks.
        Dim timer As New Timer With {.Interval = 300}
        ' After 30 seconds done is set even if onTick never returned True, so the open forms are
        ' closed and the test ends instead of hanging.
        Dim started As DateTime = DateTime.Now
        Dim done As Boolean = False
        AddHandler timer.Tick, Sub()
                                   Dim forms() As Form = Application.OpenForms.Cast(Of Form)().ToArray()
                                   ' Once no form is left the timer stops, so it does not tick
                                   ' into a later test.
                                   If forms.Length = 0 Then
                                       timer.Stop()
                                   ElseIf done Then
                                       If forms.Last().DialogResult = DialogResult.None Then forms.Last().Close()
                                   Else
                                       done = onTick(forms) OrElse (DateTime.Now - started).TotalSeconds > 30
                                   End If
                               End Sub
        timer.Start()
        Return HandlerManager.getHandledExceptionManager().handleException("Die Datei konnte nicht gelesen werden.", "Die Buchungen wurden nicht übernommen.", "Prüfen Sie den Pfad.", ex, ErrorMessageDialog.ErrorButtons.OK)
    End Function

    ''' <summary>
    ''' Controls.Find searches nested controls too; taking item 0 of an empty result throws, which
    ''' fails the test on a missing control.
    ''' </summary>
    Private Shared Function Find(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub HandleExceptionShowsTheDialogWithItsTextsAndButtons()
        Dim seen As New List(Of String)
        Dim detailsShown As New List(Of Boolean)
        Dim result As DialogResult = ShowAndDrive(
            Function(forms)
                Dim dlg As Form = forms.FirstOrDefault(Function(f) TypeOf f Is ErrorMessageDialog)
                ' Returning False before the dialog appears keeps the timer ticking until it does.
                If dlg Is Nothing Then Return False
                seen.Add(dlg.Text)
                ' The asserts below read seen by position: title, the three labels, the details
                ' text, then the visible buttons.
                For Each name As String In {"LabelErrorMessage", "LabelErrorMeaning", "LabelErrorAction", "TextBoxDetails"}
                    seen.Add(Find(dlg, name).Text)
                Next
                ' Only visible buttons are recorded, so the assertion on seen.Skip(5) also checks
                ' that abort and retry stay hidden for ErrorButtons.OK.
                For Each name As String In {"ButtonOK", "ButtonDetails", "ButtonSendMail", "ButtonAbort", "ButtonRetry"}
                    If Find(dlg, name).Visible Then seen.Add(name & "=" & Find(dlg, name).Text)
                Next
                ' The details button shows the details, and a second click hides them again.
                For i As Integer = 1 To 2
                    DirectCast(Find(dlg, "ButtonDetails"), Button).PerformClick()
                    detailsShown.Add(Find(dlg, "TextBoxDetails").Visible)
                Next
                ' Clicking OK gives the dialog its result, so handleException returns OK.
                DirectCast(Find(dlg, "ButtonOK"), Button).PerformClick()
                Return True
            End Function)
        Assert.Equal(DialogResult.OK, result)
        Assert.StartsWith("Fehler in", seen(0))
        Assert.Equal({"Die Datei konnte nicht gelesen werden.", "Die Buchungen wurden nicht übernommen.", "Prüfen Sie den Pfad."}, seen.Skip(1).Take(3))
        Assert.Contains("System.InvalidOperationException", seen(4))
        Assert.Contains("Fehlermeldung: Die Datei konnte nicht gelesen werden.", seen(4))
        Assert.Equal({"ButtonOK=OK", "ButtonDetails=Details", "ButtonSendMail=Service-Mail senden"}, seen.Skip(5))
        Assert.Equal({True, False}, detailsShown)
    End Sub

    ''' <summary>In an application domain of its own, whose config file names the fixture's SMTP server as a run's
    ''' config does: the dialog's Service-Mail button, the send dialog's OK button, then the result box.</summary>
    <Fact>
    Public Sub ServiceMailButtonSendsTheGermanReportToTheConfiguredServer()
        ' A domain's configuration file is fixed when the domain is created, so a new domain is
        ' needed to read the fixture's config with its MailPort.
        Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = smtp.ConfigFile}
        Dim domain As AppDomain = AppDomain.CreateDomain("ServiceMail", Nothing, setup)
        Dim mails() As String
        Try
            ' Data crosses the domain boundary through SetData and GetData, and the callback is
            ' Shared, so no test instance has to be marshalled.
            domain.SetData("MailDir", smtp.MailDir)
            domain.DoCallBack(AddressOf SendServiceMailThroughTheDialog)
            mails = CType(domain.GetData("Mails"), String())
        Finally
            ' The domain is unloaded even when the dialog run throws.
            AppDomain.Unload(domain)
        End Try
        Assert.Single(mails)
        ' aiosmtpd's Mailbox handler stores each received message as a file in the Maildir's "new"
        ' folder.
        Dim lines() As String = File.ReadAllLines(mails(0))
        Assert.Contains("To: service@localhost", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("Subject:") AndAlso l.Contains("meldet Exception in"))
        ' The body is the report built under the UI culture "de", which the neutral resources serve.
        Dim body As String = String.Concat(lines.SkipWhile(Function(l) Not l.Equals("Content-Transfer-Encoding: base64", StringComparison.OrdinalIgnoreCase)).SkipWhile(Function(l) l <> "").Skip(1).TakeWhile(Function(l) l <> "" AndAlso Not l.StartsWith("--")))
        Assert.Contains("Fehlerinformationen", Text.Encoding.UTF8.GetString(Convert.FromBase64String(body)))
    End Sub

    Private Shared Sub SendServiceMailThroughTheDialog()
        Dim clicked As Boolean = False
        ' mails starts empty, so a run that never reaches the result box makes Assert.Single fail.
        Dim mails() As String = {}
        ShowAndDrive(
            Function(forms)
                Dim dlg As Form = forms.FirstOrDefault(Function(f) TypeOf f Is ErrorMessageDialog)
                Dim sendDlg As Form = forms.FirstOrDefault(Function(f) TypeOf f Is SendMailDialog)
                ' The message box found by type name is the result shown after sending, so the
                ' mail is in the Maildir by then; returning True lets ShowAndDrive close the
                ' remaining forms.
                If forms.Any(Function(f) f.GetType().Name = "MessageBoxForm") Then
                    mails = Directory.GetFiles(Path.Combine(CStr(AppDomain.CurrentDomain.GetData("MailDir")), "new"))
                    Return True
                ElseIf sendDlg IsNot Nothing Then
                    DirectCast(Find(sendDlg, "ButtonOK"), Button).PerformClick()
                ElseIf dlg IsNot Nothing AndAlso Not clicked Then
                    clicked = True
                    ' clicked makes sure Service-Mail is clicked only once; the click is posted
                    ' with BeginInvoke, so the send dialog it opens starts after this tick handler
                    ' has returned.
                    dlg.BeginInvoke(New Action(AddressOf DirectCast(Find(dlg, "ButtonSendMail"), Button).PerformClick))
                End If
                Return False
            End Function)
        ' The string array goes back to the calling domain through the domain data.
        AppDomain.CurrentDomain.SetData("Mails", mails)
    End Sub
End Class

''' <summary>Starts aiosmtpd (Debian python3-aiosmtpd) on a free port of 127.0.0.1, keeping the mails in a temporary
''' Maildir, and writes a copy of the test config whose MailPort names it.</summary>
Public Class SmtpFixture
    Implements IDisposable
    Public ReadOnly MailDir As String = Path.Combine(Path.GetTempPath(), "eh2mail-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ConfigFile As String = MailDir & ".config"
    Private ReadOnly server As Process

    Public Sub New()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        ' The Mailbox handler gets the Maildir path and keeps every message the server receives
        ' there.
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & port & " -c aiosmtpd.handlers.Mailbox " & MailDir) With {.UseShellExecute = False})
        Dim config As XDocument = XDocument.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        ' First throws if the test config has no MailPort key; only that key's value changes in
        ' the copy.
        config.Descendants("add").First(Function(e) e.Attribute("key").Value = "MailPort").SetAttributeValue("value", port)
        config.Save(ConfigFile)
        ' Waits at most about ten seconds, polling every 100 ms, for the server to accept a
        ' connection; after that the constructor returns anyway.
        For i As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is killed and waited for before the Maildir is deleted, so it no longer
        ' writes into that folder.
        server.Kill()
        server.WaitForExit()
        Directory.Delete(MailDir, True)
        File.Delete(ConfigFile)
    End Sub
End Class
