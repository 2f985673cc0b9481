Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit
Imports RALMETEC

''' <summary>
''' Every screen of the program, opened as the program opens it (config panels in the profile body,
''' assistant pages in frmContainer, dialogs on their own) with the Default profile loaded. A screen
''' fails when it throws, raises a message or error dialog, piles its controls up at one spot (its
''' .resx not applied) or shows a button, option or tab without a caption.
''' </summary>
Public Class ScreensTests

    ''' <summary>
    ''' Failures from every screen are collected here, and the single assert at the end reports them
    ''' all together, so one broken screen does not hide the others.
    ''' </summary>
    Private ReadOnly problems As New List(Of String)
    ''' <summary>
    ''' Names the screen being checked. The ThreadException handler, the timer and CheckLayout
    ''' prefix each problem with it.
    ''' </summary>
    Private current As String = ""
    ''' <summary>
    ''' The form Check is showing. CloseStrayDialogs treats every other visible form, except forms
    ''' contained in this one, as a stray dialog.
    ''' </summary>
    Private shown As Form

    <Fact>
    Public Sub EveryScreenOpensLaidOutAndCaptioned()
        Dim asm = GetType(fMain).Assembly
        ' The Default profile is copied into a throwaway data folder, and the program's app,
        ' profile and document paths are pointed there.
        Dim dataDir As String = Path.Combine(Path.GetTempPath(), "ralmetec-screens-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dataDir, "Profiles"))
        File.Copy(Path.Combine(Path.GetDirectoryName(asm.Location), "Profiles", "Default.ini"), Path.Combine(dataDir, "Profiles", "Default.ini"))
        Dim oldDir As String = Environment.CurrentDirectory
        Try
            ' The program's globals (module modDeclarations) as its start sets them.
            Environment.CurrentDirectory = Path.GetDirectoryName(asm.Location)
            Dim decl As Type = asm.GetType("RALMETEC.modDeclarations")
            ' Translation lookups go through a ResourceManager over the program assembly's
            ' RALMETEC.Resources.
            decl.GetField("translate").SetValue(Nothing, New Resources.ResourceManager("RALMETEC.Resources", asm))
            ' The edits to ral reach the program only through the SetValue call after them.
            Dim ral = CType(decl.GetField("ralmetec").GetValue(Nothing), ralmetec_structure)
            ral.sPathProg = Environment.CurrentDirectory
            ral.sPathApp = dataDir
            ral.sPathProfile = dataDir & "\Profiles\"
            ral.sPathMyDoc = dataDir
            ral.sProfile = "Default"
            decl.GetField("ralmetec").SetValue(Nothing, ral)
            ' An empty profile, with an empty FieldPropertyString array, is installed as the
            ' global before readConfigProfile runs. The loaded profile replaces it two lines
            ' later.
            decl.GetField("profile").SetValue(Nothing, New profile_structure With {.FieldPropertyString = New String() {}})
            Dim prof As New profile_structure
            Assert.True(RalmetecV8.Allg.readConfigProfile("Default", True, prof))
            decl.GetField("profile").SetValue(Nothing, prof)
            RalmetecV8.Allg.setScannerDevice(prof.sScanner)
            decl.GetField("hshControls").SetValue(Nothing, New Hashtable)

            ' Exceptions thrown while the UI thread processes messages, during Show or DoEvents,
            ' go to this handler and are recorded under the current screen instead of ending the
            ' run.
            AddHandler Application.ThreadException, Sub(s, e) problems.Add(current & ": " & e.Exception.Message)
            ' This is the Windows Forms timer, so its ticks run on the UI thread whenever messages
            ' are pumped. That includes a modal message box's own loop, so such a box is closed
            ' within about 200 ms.
            Dim watch As New Timer With {.Interval = 200}
            AddHandler watch.Tick, AddressOf CloseStrayDialogs
            watch.Start()

            ' One Scanner, wrapping the profile's driver, is shared by every page and dialog that
            ' takes one.
            Dim scanner As New Scanner(RalmetecV8.Allg.loadScanner(prof.sScanner))
            ' Config panels: docked in the profile body of the main window (init_SubForm, open_Child).
            For Each uc As Control In New Control() {New uc_DE_Fields, New uc_DE_Lookup, New uc_DE_Import, New uc_DE_ManEntry,
                    New uc_DS_File, New uc_DS_Excel, New uc_DS_DB, New uc_DS_Keyboard, New uc_DS_Mail, New uc_DS_Ftp, New uc_DS_Web,
                    New uc_DS_Print, New uc_DS_IdentCloud, New uc_NB_Action, New uc_NB_Time, New uc_EB_Skin, New uc_EB_Menu,
                    New uc_EX_Dropbox, New uc_EX_Sync}
                ' Each panel fills a fixed 670×360 client area, so the layout check sees it at a
                ' realistic size.
                Dim host As New Form With {.ClientSize = New Size(670, 360)}
                uc.Dock = DockStyle.Fill
                host.Controls.Add(uc)
                ' The init lambda runs after Show and inside Check's Try, so a throw from
                ' Init_Controls is recorded as a problem for that panel.
                Check(uc.GetType().Name, host, Sub()
                                                   CType(uc, IConfigForm).pView = True
                                                   CType(uc, IConfigForm).Init_Controls()
                                               End Sub)
            Next
            ' Assistant pages in frmContainer, sized as their menu entries size it.
            For Each p In New Object()() {
                    New Object() {New uc_LoginAdmin, 0, 0}, New Object() {New uc_Set_License(scanner), 0, 0},
                    New Object() {New uc_Set_Webshop, 500, 300}, New Object() {New uc_Set_Proxy, 600, 400},
                    New Object() {New uc_Language, 510, 480}, New Object() {New uc_PollPort, 0, 0},
                    New Object() {New uc_Sync_Files, 740, 550}, New Object() {New uc_ScanTest(scanner), 0, 0},
                    New Object() {New uc_assi_Com1(scanner), 600, 480}, New Object() {New uc_assi_Com2(scanner), 600, 480},
                    New Object() {New uc_assi_Com3(scanner), 600, 480}, New Object() {New uc_CF_Scanner, 600, 300}}
                Dim f As New frmContainer
                f.pSubForm = CType(p(0), IAssistent)
                If CInt(p(1)) > 0 Then f.Size = New Size(CInt(p(1)), CInt(p(2)))
                Check(p(0).GetType().Name, f, Nothing)
            Next
            ' uc_set_Date is placed in the small container's pnBody, and the form takes the page's
            ' size.
            Dim small As New frmContainerSmall, dateSet As New uc_set_Date(scanner)
            small.Controls("pnBody").Controls.Add(dateSet)
            small.Size = dateSet.Size
            Check("uc_set_Date", small, Nothing)
            ' Dialogs, as their callers prepare them.
            Dim fields As New frmFieldProperties With {.FieldProperties = prof.FieldPropertyString(0)}
            Dim vars As New frmVariables With {.iSection = "STANDARD"}
            Dim booking As New frmManuallyBooking With {.pRow = -1}
            Dim pc As New frmRegPC With {.iStrScanner = prof.sScanner}
            pc.frmInit()
            Dim online As New frmRegOnline
            online.frmInit()
            Dim offline As New frmRegOffline
            offline.frmInit()
            Dim regScanner As New frmRegScanner With {.iStrScannerID = "1234"}
            regScanner.frmInit()
            For Each f As Form In New Form() {fields, New frmFileTemplate, vars, booking, New frmManuallyAppVar, New frmLog,
                    New frmAbout, New frmAboutDetails, New frmUpdateCheck, pc, online, offline, regScanner, New frmLicScanner(scanner),
                    New frmHandledErrorMessage With {.pMsgHead = "Test", .pMsgBody = "Test"}, New frmImages}
                Check(f.GetType().Name, f, Nothing)
            Next
            ' The main window is checked unshown (showing it runs the program's start), so hidden controls count too.
            Using main As New fMain
                current = "fMain"
                CheckLayout(main, False)
            End Using
            watch.Stop()
        Finally
            Environment.CurrentDirectory = oldDir
            ' The data folder is deleted even when a check threw.
            Directory.Delete(dataDir, True)
        End Try
        ' The failure message lists one problem per line.
        Assert.True(problems.Count = 0, String.Join(Environment.NewLine, problems))
    End Sub

    ''' <summary>Shows the form, runs init if given, checks its layout and closes it again.</summary>
    Private Sub Check(name As String, f As Form, init As Action)
        current = name
        shown = f
        Try
            ' With Manual, Show keeps the form's Location rather than letting Windows place it.
            f.StartPosition = FormStartPosition.Manual
            f.Show()
            If init IsNot Nothing Then init()
            ' Ten DoEvents passes with 10 ms pauses (about 100 ms in all) let load, layout and
            ' queued messages run, and give the timer a chance to tick, before the layout is
            ' inspected.
            For i As Integer = 1 To 10
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
            CheckLayout(f)
        Catch ex As Exception
            ' The exception type, message and stack trace are recorded, and the next screen is
            ' still checked.
            problems.Add(name & ": " & ex.GetType().Name & " " & ex.Message & " " & ex.StackTrace)
        Finally
            ' Closing moves the focus and so runs the screens' leave-checks, which are not under test.
            NoValidation(f)
            f.Close()
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Recurses over the whole control tree, so no control raises Validating when focus moves as
    ''' the form closes.
    ''' </summary>
    Private Shared Sub NoValidation(c As Control)
        c.CausesValidation = False
        For Each x As Control In c.Controls
            NoValidation(x)
        Next
    End Sub

    ''' <summary>
    ''' Each container is checked for piled-up children and for controls without a caption, then the
    ''' same checks run on every child, recursively.
    ''' </summary>
    Private Sub CheckLayout(c As Control, Optional shownOnly As Boolean = True)
        ' Docked children are left out because they can legitimately share a location. Hidden
        ' children are left out unless shownOnly is False.
        Dim free = c.Controls.Cast(Of Control)().Where(Function(x) x.Dock = DockStyle.None AndAlso (x.Visible OrElse Not shownOnly)).ToList()
        ' TabControl is skipped because its TabPages all share one location. It takes at least two
        ' free children, for example two buttons both at {X=0,Y=0}, to report a pile-up.
        If Not TypeOf c Is TabControl AndAlso free.Count >= 2 AndAlso free.All(Function(x) x.Location = free(0).Location) Then
            problems.Add(current & ": the controls of " & c.Name & " all sit at " & free(0).Location.ToString())
        End If
        For Each x As Control In c.Controls
            ' A button counts as captioned if it has an image. Because Visible is False under any
            ' hidden parent, with shownOnly True nothing below a hidden control is reported.
            If (x.Visible OrElse Not shownOnly) AndAlso x.Text = "" AndAlso (TypeOf x Is RadioButton OrElse TypeOf x Is TabPage OrElse
                    (TypeOf x Is Button AndAlso CType(x, Button).Image Is Nothing)) Then
                problems.Add(current & ": " & x.Name & " has no caption")
            End If
            CheckLayout(x, shownOnly)
        Next
    End Sub

    Private Shared Function Texts(c As Control) As String
        ' Joins the texts of all descendants depth-first, so a stray dialog's problem entry shows
        ' what it said.
        Return String.Join(" ", c.Controls.Cast(Of Control)().Select(Function(x) x.Text & " " & Texts(x)))
    End Function

    ''' <summary>A message box or error dialog a screen opens is closed and counted as a problem.</summary>
    Private Sub CloseStrayDialogs(sender As Object, e As EventArgs)
        ' ToList takes a snapshot, because closing a form changes Application.OpenForms while it
        ' is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f IsNot shown AndAlso f.Visible AndAlso (shown Is Nothing OrElse Not shown.Contains(f)) Then
                ' The tick runs inside the dialog's message loop, so the current stack still holds
                ' the program frames that opened the dialog. Those frames are kept and joined with
                ' " < ".
                problems.Add(current & ": dialog """ & f.Text & """ " & Texts(f) & String.Join(" < ", Environment.StackTrace.Split(ChrW(10)).Where(Function(l) l.Contains("RALMETEC.") OrElse l.Contains("Screens")).Select(Function(l) l.Trim())))
                f.Close()
            End If
        Next
    End Sub

End Class
