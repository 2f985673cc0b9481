' A wizard page that lists the licences stored on this machine and lets the user add or delete
' them. The page fills its grid from objReg with either scanner serials or workstation licences,
' depending on licence.sLicenceType. Adding a licence goes through the online registration dialog,
' with the offline dialog as a fallback. Deleting a licence asks for confirmation first. After
' each change fill_ScannerLic reloads the grid from objReg, so the grid always shows what objReg
' returns rather than local edits.
Imports RALMETEC.LicServiceRef
Imports IWR_ALLG_WIN.IWR_WIN
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
Imports Logging
Public Class uc_Set_License : Implements IAssistent

    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    ''' <summary>
    ''' The logger is created for the runtime type of this instance.
    ''' </summary>
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Dim _scanner As Scanner
#Region "Allgemeine Deklarationen"

    Private appConf As AppData = AppData.getInstance()

    Dim sIni As String = ralmetec.sPathApp & "\global.ini"
    ''' <summary>
    ''' One registration helper is shared by every licence read, write, check and delete on this
    ''' page.
    ''' </summary>
    Dim objReg As New cReg

    Private mTitle As String    'Der Titel des IAssistenten-Fensters
    Private mHead1 As String    'Die beiden Teile der Seiten-Überschrift
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String

#End Region
    ''' <summary>
    ''' InitializeComponent must run before init_UC, because init_Controls writes to
    ''' Fingerprint_Label, Scanner_Grid and DeleteScanType_Button.
    ''' </summary>
    Sub New(Scanner As Scanner)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _scanner = Scanner
        init_UC()
    End Sub


    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _scanner
        End Get
        Set(value As Scanner)
            _scanner = value
        End Set
    End Property

    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal Value As String)
            mInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' The title, headings and button captions are plain storage read by the IAssistent host.
    ''' init_Controls fills them from translate, and Button1 and Info are not set on this page.
    ''' </summary>
    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property


    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal Value As String)
            mHead1 = Value
        End Set
    End Property


    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal Value As String)
            mHead2 = Value
        End Set
    End Property


    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal Value As String)
            mButton1 = Value
        End Set
    End Property

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal Value As String)
            mButton2 = Value
        End Set
    End Property

    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal Value As String)
            mButton3 = Value
        End Set
    End Property

    ''' <summary>
    ''' For non-scanner licence types this reads the workstation licence list and writes it straight
    ''' back unchanged. It then returns True so the host may continue. Scanner licences skip this
    ''' step.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        'In der Projektmappe Workstation Seite "WorkstationsLicence" kann der Nutzer einen Arbeitplatz-PC löschen.
        If licence.sLicenceType <> "scanner" Then
            Dim bigliclist As List(Of licenceInfo) = objReg.getWorkstationLicences()
            objReg.writeWorkstationLicences(bigliclist)
        End If

        Return True
    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing
    End Sub

    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        'Zurück muss nicht geprüft werden.
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return True
    End Function


#Region "Buttons"

    Private Sub newScanType_Button_Click(sender As Object, e As EventArgs) Handles newScanType_Button.Click
        newLicence()
    End Sub

    Private Sub DeleteScanType_Button_Click(sender As Object, e As EventArgs) Handles DeleteScanType_Button.Click
        deleteLicence()
    End Sub

#End Region

    Private Sub Scanner_Grid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles Scanner_Grid.RowEnter
        ' Any row becoming current makes deletion possible. init_Controls sets the initial state
        ' when the grid is first filled.
        DeleteScanType_Button.Enabled = True
    End Sub
#Region "Locale Subs"

    ''' <summary>
    ''' Diese Sub initialisiert das UserControl
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub init_UC()
        init_Controls()
    End Sub

    ''' <summary>
    ''' Initialisiert Titel und Informationstexte des IAssistenten.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub init_Controls()
        mTitle = translate.GetString("uc_Set_License1")
        mHead1 = translate.GetString("uc_Set_License2")
        mHead2 = translate.GetString("uc_Set_License3")

        ' The cancel caption comes from translate, while the third button's caption is a fixed
        ' "OK".
        mButton2 = translate.GetString("Allg_Cancel")

        mButton3 = "OK"

        Dim mToolTip As New ToolTip
        With mToolTip
            .AutoPopDelay = 5000
            .InitialDelay = 100
            .ReshowDelay = 500
            .ShowAlways = True
        End With

        Fingerprint_Label.Text = ralmetec.sFingerprint

        fill_ScannerLic()
        ' Delete starts disabled when the freshly bound grid has no current row, for example when
        ' the licence list is empty.
        If Not Scanner_Grid.CurrentRow Is Nothing Then DeleteScanType_Button.Enabled = True Else DeleteScanType_Button.Enabled = False


    End Sub

    Private Sub fill_ScannerLic()
        objReg.fillLicenceMainInfo()
        ' The grid is bound to a different list type for "scanner" licences than for all others,
        ' so its columns depend on the licence type. deleteLicence reads columns 0 and 1 of
        ' whichever list is bound.
        If licence.sLicenceType = "scanner" Then
            Dim liclist As New List(Of scannerSNOs)
            liclist = objReg.getScannerLicences()
            Scanner_Grid.DataSource = liclist
        Else
            Dim liclist As New List(Of licenceInfo)
            liclist = objReg.getWorkstationLicences()
            Scanner_Grid.DataSource = liclist
        End If
    End Sub

    Private Sub write_changes()
        ' The runtime flag is set for every app type except exactly "FULL".
        ralmetec.bVersionRuntime = licence.sAppType <> "FULL"
    End Sub

    ''' <summary>
    ''' deletes a workstation licence. 
    ''' </summary>
    Private Sub deleteLicence()
        ' Without a selected row there is nothing to delete, so the method returns without asking.
        If Scanner_Grid.CurrentRow Is Nothing Then Exit Sub
        Dim iPos As Integer = Scanner_Grid.CurrentRow.Index
        ' Column 1 holds the licence and column 0 the computer. Both are shown in the confirmation
        ' text through placeholders {0}=computer and {1}=licence.
        Dim sLic As String = Scanner_Grid.Item(1, iPos).Value.ToString()
        Dim sComp As String = Scanner_Grid.Item(0, iPos).Value.ToString()
        If Message_Box(String.Format(translate.GetString("uc_Set_License17"), sComp, sLic), MsgBoxStyle.YesNo, "Meldung", "", "", False) = MsgBoxResult.Yes Then

            ' The row index and total row count are passed along with the licence and computer.
            ' The grid is then rebuilt from objReg, not edited in place.
            objReg.deleteLicence(sLic, sComp, iPos, Scanner_Grid.RowCount)
            fill_ScannerLic()
        End If
    End Sub

    Private Sub newLicence()
        Dim sTmp = ""
        ' retLicData starts as Nothing. The Message and Retcode reads below rely on getLicFromWeb
        ' having supplied it.
        Dim retLicData As retLicenceData = Nothing
        Dim frmReg As New frmRegOnline()
        frmReg.frmInit()
        frmReg.ShowDialog()
        If frmReg.Pressed = frmRegOnline.buttonPress.ok Then
            If frmReg.LicType = "scanner" Then
                ' For scanner licences only checkScannerLicence runs here, and the grid refresh at
                ' the end shows the result.
                If Not objReg.checkScannerLicence(frmReg.Sno) Then
                End If
            Else
                Try
                    Dim myLic As licenceInfo = objReg.getLicFromWeb(frmReg.Sno, sTmp, retLicData)
                    If Not myLic Is Nothing Then
                        If objReg.checkWorkstationLicence(myLic) = True Then
                            Dim bigliclist As List(Of licenceInfo) = objReg.getWorkstationLicences()
                            For Each li In bigliclist
                                ' An existing entry with the same serial number is replaced rather
                                ' than duplicated. Exit For is needed because removing from the
                                ' list inside For Each would make the next loop step throw.
                                If li.Sno = myLic.Sno Then
                                    bigliclist.Remove(li)
                                    Exit For
                                End If
                            Next
                            bigliclist.Add(myLic)
                            objReg.writeWorkstationLicences(bigliclist)
                        Else
                            ' The licence came back from the web but failed the workstation check,
                            ' so nothing is written and the server's message is shown.
                            Message_Box(String.Format(translate.GetString("Err_Liz1"), vbCrLf), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, translate.GetString("uc_Set_License1"), translate.GetString("uc_Set_License1"), retLicData.Message, False)
                        End If
                    Else
                        Message_Box(sTmp, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, translate.GetString("uc_Set_License1"), translate.GetString("uc_Set_License1"), "SNO=" & frmReg.Sno, False)

                        ' When the server reports the licence as already in use, the serial is
                        ' kept in the button's Tag and the replacement-licence button appears.
                        If retLicData.Retcode = licenseRetCodes.InUse Then

                            ErsatzLizenzButton.Tag = frmReg.Sno
                            ErsatzLizenzButton.Visible = True

                        End If
                    End If
                Catch ex As Exception
                    Dim mess As String = ex.Message
                    ' The inner exception's message is appended so that errors wrapped by the
                    ' service call stay visible.
                    If ex.InnerException IsNot Nothing Then mess &= ". " & ex.InnerException.Message
                    Message_Box(sTmp, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Licence server", translate.GetString("uc_Set_License1"), mess, False)
                    ' After a licence server error the user is sent to offline registration with
                    ' the serial already entered.
                    Dim frmRegOff As New frmRegOffline
                    frmRegOff.Sno = frmReg.Sno
                    frmRegOff.frmInit()
                    frmRegOff.ShowDialog()
                End Try

            End If
        ElseIf frmReg.Pressed = frmRegOnline.buttonPress.offline Then
            Dim frmRegOff As New frmRegOffline
            frmRegOff.Sno = frmReg.Sno
            frmRegOff.frmInit()
            frmRegOff.ShowDialog()
        End If

        ' The grid is reloaded whatever the dialog outcome, including cancel.
        fill_ScannerLic()
    End Sub

    Private Sub ErsatzLizenzButton_Click(sender As Object, e As EventArgs) Handles ErsatzLizenzButton.Click
        ' "%0D" is the percent-encoded carriage return used as a line break in the mailto body.
        Dim nl As String = "%0D"
        Dim sSUBJECT As String = "Antrag auf eine Ersatzlizenz für " & ralmetec.sAppName & " " & ralmetec.sVersion
        ' The serial comes from the Tag set in newLicence together with making this button
        ' visible.
        Dim sBODY As String = "ANTRAG AUF EINE ERSATZLIZENZ" & nl & "--------------------------------------------------" & nl & nl & "Sehr geehrtes ixsaNia Team," & nl & nl & "ich bitte sie hiermit um die Deaktivierung der u.a. Lizenz-Arbeitsplatz Verknüpfung," & nl & "damit die Lizenz an einem anderen Arbeitsplatz eingesetzt werden kann." & nl & nl & "Grund:" & nl & "Der PC ist nicht mehr einsatzbereit, deshalb kann die Lizenz dort nicht ausgetragen werden." & nl & nl & "Erklärung:" & nl & "Die alte Lizenz kommt nicht mehr zum Einsatz." & nl & "Mir ist bewusst, dass andernfalls eine Verstoß gegen die Lizenzbedingungen vorliegt." & nl & nl & "LIZENZDATEN: " & nl & "Anwendung: " & ralmetec.sAppName & nl & "Version: " & ralmetec.sVersion & nl & "Fingerprint: " & ralmetec.sFingerprint & nl & "Seriennummer der Softwarelizenz: " & ErsatzLizenzButton.Tag.ToString.Trim & nl & nl

        ' The prepared mail opens in the default mail handler through ExecShell. Subject and body
        ' are joined as mailto query parameters.
        ExecShell("mailto:support@vendor.example?subject=" & sSUBJECT & "&body=" & sBODY, "", ProcessWindowStyle.Normal)
    End Sub

#End Region

End Class
