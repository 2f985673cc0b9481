Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RALMETEC
Imports RALMETEC.RalmetecV8
Imports Xunit

''' <summary>
''' The profile, data and licence jobs of the main window, each through the program's own code (fMain's
''' handlers where the job starts there). The dialogs the code opens are answered by Answers.
''' </summary>
Public Class JobsTests
    Implements IDisposable

    Private Shared ReadOnly Asm As Assembly = GetType(fMain).Assembly
    Private Shared ReadOnly Decl As Type = Asm.GetType("RALMETEC.modDeclarations")
    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ralmetec-jobs-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(_dir, "Profiles"))
        Directory.CreateDirectory(Path.Combine(_dir, "reports"))
        Decl.GetField("translate").SetValue(Nothing, New Resources.ResourceManager("RALMETEC.Resources", Asm))
        Dim r As ralmetec_structure = Ral
        r.sPathApp = _dir : r.sPathProfile = _dir & "\Profiles\" : r.sPathMyDoc = _dir : r.sPathProg = _dir : r.sProfile = "Default"
        r.bPollFileStarted = False : r.closeAfterImport = False : r.closeApp = False : r.act_dtScans = Nothing : r.last_dtScans = Nothing
        Ral = r
        Prof = LoadDefault()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>mnProfilNew_Click: an existing name gets the program's message, a free one becomes a profile file.</summary>
    <Fact>
    Public Sub NewProfileRefusesAnExistingNameAndWritesAFreeOne()
        File.WriteAllText(Path.Combine(_dir, "Profiles", "Lager.ini"), "[SCANNER]" & vbLf & "MODEL=FILE" & vbLf)
        Dim seen As New List(Of String)
        Dim name As String
        Using New Answers(Typing("Lager"), Sub(f) Note(seen, f))
            name = Allg.check_NewProfileName()
        End Using
        Assert.Equal("", name)
        Assert.Equal({T("Err_FileExist2")}, seen)

        Using New Answers(Typing("Kasse"))
            name = Allg.check_NewProfileName()
        End Using
        Assert.Equal("Kasse", name)
        Dim q As profile_structure = Prof : q.webReqFreeUrl = "http://localhost/frei" : Prof = q
        Assert.True(Allg.writeConfigProfile(name))
        Dim p As New profile_structure
        Assert.True(Allg.readConfigProfile("Kasse", False, p))
        Assert.Equal(Prof.FieldPropertyString(1), p.FieldPropertyString(1))
        Assert.Equal("http://localhost/frei", p.webReqFreeUrl)
    End Sub

    ''' <summary>Profile → export writes the profile into a zip (DotNetZip); profile → import puts it back.</summary>
    <Fact>
    Public Sub ProfileExportedAsZipImportsBack()
        Dim r As ralmetec_structure = Ral : r.sProfile = "Lager" : Ral = r
        Assert.True(Allg.writeConfigProfile("Lager"))
        Dim ini As String = Path.Combine(_dir, "Profiles", "Lager.ini")
        Dim saved As String = File.ReadAllText(ini)
        Dim zip As String = Path.Combine(_dir, "Lager.zip")
        Dim seen As New List(Of String)
        Using main As fMain = NewMain()
            Using New Answers(PickFile(Member(main, "SaveFileDialog1"), zip), Sub(f) Note(seen, f))
                Invoke(main, "mnProfileExport_Click", Nothing, EventArgs.Empty)
            End Using
            File.Delete(ini)
            ' The open dialog starts where a profile was last loaded from. After the import the
            ' profile to load is chosen; that choice is cancelled here.
            CType(Member(main, "OpenFileDialog1"), OpenFileDialog).InitialDirectory = _dir
            Using New Answers(PickFile(Member(main, "OpenFileDialog1"), zip), Sub(f) Note(seen, f), Sub(f) f.Close())
                Invoke(main, "mnProfileImport_Click", Nothing, EventArgs.Empty)
            End Using
        End Using
        Assert.Equal({String.Format(T("fMain_Export2"), zip), String.Format(T("fMain_Import1"), vbNewLine)}, seen)
        Assert.Equal(saved, File.ReadAllText(ini))
    End Sub

    ''' <summary>Data → new row: a value failing its field's regular expression gets the field's
    ''' not-ok message and the dialog stays; the corrected row lands in the list.</summary>
    <Fact>
    Public Sub ManualEntryRefusesAValueFailingItsCheckThenEntersTheRow()
        Dim p As profile_structure = Prof
        p.FieldPropertyString(0) = Allg.set_FieldProperty(Allg.set_FieldProperty(p.FieldPropertyString(0), FeldProperty.Check, "1"), FeldProperty.CheckRegEx, "^[0-9]+$")
        p.appHID = True : p.appWindowsActive = False : p.viewGoSave = False : p.viewGoDel = False
        Prof = p
        Dim seen As New List(Of String)
        Using main As fMain = NewMain()
            Using New Answers(Sub(f)
                                  Box(f, "txtMan1").Text = "12a" : Box(f, "txtMan2").Text = "5"
                                  CType(Member(f, "cmdOk"), Button).PerformClick()
                                  Box(f, "txtMan1").Text = "123"
                                  CType(Member(f, "cmdOk"), Button).PerformClick()
                              End Sub, Sub(f) Note(seen, f))
                Invoke(main, "open_ManBooking", False, -1)
            End Using
        End Using
        Assert.Single(seen)
        Assert.EndsWith(Allg.get_FieldProperty(p.FieldPropertyString, 0, FeldProperty.CheckNotOkMsgTxt), seen(0))
        Assert.Equal({"123", "5"}, Ral.last_dtScans.Rows(0).ItemArray.Take(2).Select(Function(o) o.ToString()))
    End Sub

    ''' <summary>Data → new row sent at once: when the send fails, the row stays to be sent again.</summary>
    <Fact>
    Public Sub ManualEntryWhoseSendFailsIsKept()
        File.WriteAllText(Path.Combine(_dir, "blocked"), "")
        Dim p As profile_structure = Prof
        p.appHID = True : p.appWindowsActive = False : p.viewExAction2 = False : p.viewGoSave = True : p.viewGoDel = True
        p.FileEnabled = True : p.FilePath = _dir & "\blocked\" : p.FileName = "scans.csv"
        Prof = p
        Using main As fMain = NewMain()
            Using New Answers(Sub(f)
                                  Box(f, "txtMan1").Text = "123" : Box(f, "txtMan2").Text = "5"
                                  CType(Member(f, "cmdOk"), Button).PerformClick()
                              End Sub, Sub(f) f.Close(), Sub(f) f.Close(), Sub(f) f.Close())
                Invoke(main, "open_ManBooking", False, -1)
            End Using
        End Using
        Assert.Equal({"123", "5"}, Ral.act_dtScans.Rows(0).ItemArray.Take(2).Select(Function(o) o.ToString()))
    End Sub

    ''' <summary>Profile → design: the action icons the profile names stay when the panel saves.</summary>
    <Fact>
    Public Sub DesignPanelKeepsTheStoredActionIcons()
        Dim p As profile_structure = Prof : p.viewExAction1Image = "Ok" : Prof = p
        Using panel As New uc_EB_Skin
            panel.Init_Controls()
            Invoke(panel, "write_changes")
        End Using
        Assert.Equal("Ok", Prof.viewExAction1Image)
    End Sub

    ''' <summary>View → app variables: a mandatory variable beyond the fifth is asked for, refused
    ''' while empty, and the entered value is kept and written to the profile.</summary>
    <Fact>
    Public Sub MandatoryAppVariableSevenIsAskedAndRefusedWhileEmpty()
        Dim p As profile_structure = Prof
        p.appVisible7 = True : p.appUpdate7 = True : p.appMust7 = True : p.appSave7 = True : p.appVar7_Desc = "Regal"
        Prof = p
        Dim r As ralmetec_structure = Ral : r.appVar7 = "" : r.sProfile = "Kasse" : Ral = r
        Dim refused As String = Nothing
        Dim ok As Boolean
        Using New Answers(Sub(f)
                              CType(Member(f, "cmdOk"), Button).PerformClick()
                              refused = CType(Member(f, "ErrorProvider1"), ErrorProvider).GetError(Box(f, "txtV7_Value"))
                              Box(f, "txtV7_Value").Text = "Regal-17"
                              CType(Member(f, "cmdOk"), Button).PerformClick()
                          End Sub)
            ok = Allg.open_AppVar()
        End Using
        Assert.Equal(T("uc_DE_HID10"), refused)
        Assert.True(ok)
        Assert.Equal("Regal-17", Ral.appVar7)
        Assert.Contains("Regal-17", File.ReadAllText(Path.Combine(_dir, "Profiles", "Kasse.ini")))
    End Sub

    ''' <summary>File polling: a file in the import folder is read, sent and moved to import_backup,
    ''' the after-send message shows, and /CLOSEAFTERIMPORT asks the program to end.</summary>
    <Fact>
    Public Sub PolledFileIsReadSentAndShowsTheAfterSendMessage()
        Dim inDir As String = Path.Combine(_dir, "in")
        Directory.CreateDirectory(inDir)
        File.WriteAllLines(Path.Combine(inDir, "a.csv"), {"4711;3", "4712;5"})
        Dim p As profile_structure = Prof
        p.nbActionEnabled = True : p.nbActionOkMsgEnabled = True : p.nbActionOkMsg = "Fertig"
        Prof = p
        Dim r As ralmetec_structure = Ral
        r.bPollFileStarted = True : r.sPollPath = inDir & "\" : r.sPollFile = "*.csv" : r.closeAfterImport = True
        Ral = r
        Dim seen As New List(Of String)
        Using main As fMain = NewMain()
            Try
                Using New Answers(Sub(f)
                                      seen.Add(CType(f, frmHandledErrorMessage).pMsgBody)
                                      f.Close()
                                  End Sub)
                    main.main_Polling("", 0)
                End Using
            Finally
                CType(Member(main, "pollTimer"), Timer).Enabled = False
            End Try
        End Using
        Assert.Equal({"Fertig"}, seen)
        Assert.Equal("4711", Ral.last_dtScans.Rows(0)(0).ToString())
        Assert.True(File.Exists(Path.Combine(inDir, "import_backup", "a.csv")))
        Assert.False(File.Exists(Path.Combine(inDir, "a.csv")))
        Assert.True(Ral.closeApp)
    End Sub

    ''' <summary>The after-send program of an array send gets the columns of the sending profile, not
    ''' those of the main profile.</summary>
    <Fact>
    Public Sub AfterSendOfAnArrayNamesColumnsByTheSendingProfile()
        Dim p As profile_structure = LoadDefault()
        Prof = New profile_structure With {.FieldPropertyString = {}}
        Dim outFile As String = Path.Combine(_dir, "after.txt")
        p.nbActionEnabled = True : p.nbActionNOkAppEnabled = True
        p.nbActionNOkExProg = "/bin/sh" : p.nbActionNOkExProgParam = "-c ""echo [col.Menge] > " & outFile & """"
        Dim arr(1, 0) As String
        arr(0, 0) = "4711" : arr(1, 0) = "7"
        Allg.doAction_AfterSend(p, arr, False)
        For i As Integer = 1 To 100
            If File.Exists(outFile) AndAlso File.ReadAllText(outFile) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("7", File.ReadAllText(outFile).Trim())
    End Sub

    ''' <summary>Field properties: a "|" typed into the header shifts none of the 31 stored fields.</summary>
    <Fact>
    Public Sub FieldPropertiesWithAPipeInTheHeaderKeepTheirPlaces()
        Using f As New frmFieldProperties With {.FieldProperties = "code|Code|0|||0||0||0|0|=|=|=|=|=|1|1|0|[0-9]+|0||0|||0||0|||0"}
            Invoke(f, "init_Controls")
            Box(f, "txtDeHeader").Text = "Menge|Stk"
            Invoke(f, "writeChanges")
            Dim fields As String() = f.FieldProperties.Split("|"c)
            Assert.Equal(31, fields.Length)
            Assert.Equal("Menge%Stk", fields(FeldProperty.Header))
        End Using
    End Sub

    ''' <summary>Manual entry settings: a field without a property string shifts no later column.</summary>
    <Fact>
    Public Sub ManualEntryFieldGridKeepsColumnsWithTheirFieldsAfterAnEmptyOne()
        Dim p As profile_structure = Prof
        Dim a As String = p.FieldPropertyString(0), b As String = p.FieldPropertyString(1)
        p.FieldPropertyString = {"", a, b} : p.FieldCount = 3
        Prof = p
        Dim uc As New uc_DE_ManEntry()
        uc.Init_Controls()
        CType(Member(uc, "_dtColumns"), DataTable).Rows(0)("Menge") = False
        Invoke(uc, "write_changes")
        Assert.Equal({"", a, Allg.set_FieldProperty(b, FeldProperty.Visible, "0")}, Prof.FieldPropertyString)
    End Sub

    ''' <summary>The poll settings show the import folder and file they store for polling.</summary>
    <Fact>
    Public Sub PollSettingsShowTheFolderTheyStore()
        Dim r As ralmetec_structure = Ral : r.sPollPath = "/data/in/" : r.sPollFile = "*.txt" : Ral = r
        Dim p As profile_structure = Prof : p.ImportPath = "/elsewhere" : p.ImportFile = "*.csv" : Prof = p
        Dim uc As New uc_PollPort()
        Assert.Equal({"/data/in/", "*.txt"}, {Box(uc, "txtPath").Text, Box(uc, "txtFile").Text})
    End Sub

    ''' <summary>Cancel in the variable choice is not taken as OK (its callers then keep their text).</summary>
    <Fact>
    Public Sub VariableChoiceCancelledIsNotTakenAsOk()
        Dim f As New frmVariables With {.iSection = "FIELDS"}
        Invoke(f, "cmdExit_Click", Nothing, EventArgs.Empty)
        Assert.False(f.iOkPressed)
    End Sub

    ''' <summary>Offline activation confirmed with Enter checks the code like the OK button: a wrong
    ''' code gets the licence message.</summary>
    <Fact>
    Public Sub OfflineActivationByEnterRefusesAWrongCode()
        Dim f As New frmRegOffline With {.Sno = "WS-1"}
        Box(f, "FSC_TextBox").Text = "ABCD-EFGH"
        Dim seen As New List(Of String)
        Using New Answers(Sub(m) Note(seen, m))
            Invoke(f, "frm_KeyDown", f, New KeyEventArgs(Keys.Enter))
        End Using
        Assert.Equal({String.Format(T("Err_Liz1"), vbCrLf)}, seen)
    End Sub

    ''' <summary>Help → manual: the PDF goes to the system's viewer (xdg-open, here a script noting its
    ''' argument), by the path the program joins with "\".</summary>
    <Fact>
    Public Sub ManualOpensInTheSystemViewer()
        Dim bin As String = Path.Combine(_dir, "bin"), seen As String = Path.Combine(_dir, "seen.txt")
        Directory.CreateDirectory(bin)
        Directory.CreateDirectory(Path.Combine(_dir, "doc"))
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & seen & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        File.WriteAllText(Path.Combine(_dir, "doc", "manual.pdf"), "%PDF-1.0")
        Dim r As ralmetec_structure = Ral : r.helpLink = _dir & "\doc\manual.pdf" : Ral = r
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            Using main As fMain = NewMain()
                Invoke(main, "mnHManual_Click", Nothing, EventArgs.Empty)
            End Using
            For i As Integer = 1 To 100
                If File.Exists(seen) AndAlso File.ReadAllText(seen) <> "" Then Exit For
                Threading.Thread.Sleep(100)
            Next
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        Assert.Equal(Path.Combine(_dir, "doc", "manual.pdf"), File.ReadAllText(seen).Trim())
    End Sub

    ''' <summary>Data → import with grouping on the first field and summing on the second: rows with
    ''' the same key become one row that holds the sum; the others stay as they are.</summary>
    <Fact>
    Public Sub ImportGroupsRowsByTheGroupingFieldAndSumsTheSummingField()
        Dim p As profile_structure = Prof
        p.FieldPropertyString(0) = Allg.set_FieldProperty(p.FieldPropertyString(0), FeldProperty.Group, "-1")
        p.FieldPropertyString(1) = Allg.set_FieldProperty(p.FieldPropertyString(1), FeldProperty.Summarise, "-1")
        p.bGroup = True
        Prof = p
        Assert.Equal({"A;4", "B;2"}, ImportRows("A;1", "B;2", "A;3").Select(Function(r) r(0).ToString() & ";" & r(1).ToString()))
    End Sub

    ''' <summary>Data → import: a value failing its field's check is kept back unless "send anyway"
    ''' (CheckNotOkSend) is ticked; then it is sent marked as an error.</summary>
    <Fact>
    Public Sub ValueFailingItsCheckIsKeptBackUnlessSendAnywayIsTicked()
        Dim p As profile_structure = Prof
        Dim checked As String = Allg.set_FieldProperty(Allg.set_FieldProperty(p.FieldPropertyString(1), FeldProperty.Check, "1"), FeldProperty.CheckNotOkMsg, "0")
        p.FieldPropertyString(1) = checked
        Prof = p
        Assert.Equal(CInt(CheckColumnImage.RowWithErrornotSent).ToString(), CStr(ImportRows("4711;x")(0)(cReceiver.STATUS_COLUMN)))
        p.FieldPropertyString(1) = Allg.set_FieldProperty(checked, FeldProperty.CheckNotOkSend, "-1")
        Prof = p
        Assert.Equal(CInt(CheckColumnImage.RowWithError).ToString(), CStr(ImportRows("4711;x")(0)(cReceiver.STATUS_COLUMN)))
    End Sub

#Region "Helpers"
    Private Shared Property Ral As ralmetec_structure
        Get
            Return CType(Decl.GetField("ralmetec").GetValue(Nothing), ralmetec_structure)
        End Get
        Set(value As ralmetec_structure)
            Decl.GetField("ralmetec").SetValue(Nothing, value)
        End Set
    End Property

    Private Shared Property Prof As profile_structure
        Get
            Return CType(Decl.GetField("profile").GetValue(Nothing), profile_structure)
        End Get
        Set(value As profile_structure)
            Decl.GetField("profile").SetValue(Nothing, value)
        End Set
    End Property

    Private Shared Function T(key As String) As String
        Return CType(Decl.GetField("translate").GetValue(Nothing), Resources.ResourceManager).GetString(key)
    End Function

    ''' <summary>The shipped Default profile (scanner FILE, fields Barcode and Menge).</summary>
    Private Shared Function LoadDefault() As profile_structure
        Prof = New profile_structure With {.FieldPropertyString = {}}
        Dim p As New profile_structure
        Assert.True(Allg.readConfigProfile(Path.Combine(Path.GetDirectoryName(Asm.Location), "Profiles", "Default.ini"), False, p))
        Return p
    End Function

    ''' <summary>Data → import of a file of these rows (its fields are column numbers, so no header line), as the main window reads it.</summary>
    Private Function ImportRows(ParamArray lines As String()) As DataRow()
        Dim r As ralmetec_structure = Ral : r.act_dtScans = Nothing : Ral = r
        Dim csv As String = Path.Combine(_dir, "import.csv")
        File.WriteAllLines(csv, lines)
        Using main As fMain = NewMain()
            Assert.True(CBool(Invoke(main, "main_ReceivingRecords", ReadModes.FromImportFile, "-1", csv)))
        End Using
        Return Ral.act_dtScans.Rows.Cast(Of DataRow)().ToArray()
    End Function

    ''' <summary>The main window as main_Start leaves it for these jobs (with its log window).</summary>
    Private Shared Function NewMain() As fMain
        Dim main As New fMain()
        GetType(fMain).GetField("fLog", Any).SetValue(main, New frmLog())
        Return main
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        Dim t As Type = o.GetType()
        Do
            Dim pi As PropertyInfo = t.GetProperty(name, Any)
            If pi IsNot Nothing Then Return pi.GetValue(o)
            Dim fi As FieldInfo = t.GetField(name, Any)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
    End Function

    Private Shared Function Box(o As Object, name As String) As TextBox
        Return CType(Member(o, name), TextBox)
    End Function

    Private Shared Function Invoke(o As Object, name As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(name, Any).Invoke(o, args)
    End Function

    ''' <summary>Keeps the text of a message box (else the form's title) and closes it.</summary>
    Private Shared Sub Note(seen As List(Of String), f As Form)
        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", Any)
        seen.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
        f.Close()
    End Sub

    ''' <summary>Answers an input box: types the text and confirms.</summary>
    Private Shared Function Typing(text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = text
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Answers the program's file dialog dlg with a file name, as typed into it.</summary>
    Private Shared Function PickFile(dlg As Object, file As String) As Action(Of Form)
        Return Sub(f)
                   CType(Member(dlg, "fileNameComboBox"), ComboBox).Text = file
                   CType(Member(dlg, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Runs one step on each new visible form, in the order they open (posted to the form, so a step
    ''' may itself open dialogs that later steps answer). After 20 s every open form is closed, so a
    ''' dialog nobody answers fails the test instead of hanging it.
    ''' </summary>
    Private NotInheritable Class Answers
        Implements IDisposable
        Private ReadOnly _steps As Queue(Of Action(Of Form))
        Private ReadOnly _done As New HashSet(Of Form)
        Private ReadOnly _timer As New Timer With {.Interval = 100}
        Private ReadOnly _until As Date = Now.AddSeconds(20)

        Public Sub New(ParamArray steps As Action(Of Form)())
            _steps = New Queue(Of Action(Of Form))(steps)
            AddHandler _timer.Tick, AddressOf Tick
            _timer.Start()
        End Sub

        Private Sub Tick(sender As Object, e As EventArgs)
            Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
            If Now > _until Then open.ForEach(Sub(f) f.Close()) : Return
            _done.RemoveWhere(Function(f) Not f.Visible)   ' a dialog shown again (file dialogs) is new
            Dim top As Form = open.LastOrDefault(Function(f) Not _done.Contains(f))
            If top Is Nothing OrElse _steps.Count = 0 Then Return
            _done.Add(top)
            top.BeginInvoke(_steps.Dequeue(), top)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class
#End Region
End Class
