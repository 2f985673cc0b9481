' A wizard page that edits the synchronisation settings held in the shared profile object: files
' or folders sent to the device (the CE rows) and files fetched back to the PC (the PC rows),
' three rows each. The constructor calls init_Form, which sets tooltips and then init_Controls.
' init_Controls copies profile values into the controls and shows, hides or disables parts
' according to flags on scDevice and ralmetec. write_changes copies the values back when the
' control is validated and when the host calls check_Button2 or check_Button3. Focus handlers
' track which row the file, folder and Dropbox buttons fill, and validation handlers normalise the
' typed paths.
Option Strict Off
Option Explicit On
Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
Imports RALMETEC.RalmetecV8

Public Class uc_Sync_Files
    Implements IAssistent


    Dim logmanager As IWRLogManager = Logging.IWRLogManager.getInstance
    ''' <summary>
    ''' One logger per runtime type, so log lines name this page.
    ''' </summary>
    Dim logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    ''' <summary>
    ''' Focused CE source box (txtToCE1 to txtToCE3), which cmdFile and cmdDropboxToScanner write
    ''' into. It defaults to row 1 in init_Controls.
    ''' </summary>
    Private actTextbox1 As TextBox
    ''' <summary>
    ''' Focused PC target folder box (txtToPcPath1 to txtToPcPath3), which cmdPath and
    ''' cmdDropboxToPc write into.
    ''' </summary>
    Private actTextbox2 As TextBox
    ''' <summary>
    ''' Only stored and returned through ScannerObject; nothing here reads it.
    ''' </summary>
    Private _Scanner As Scanner

    ''' <summary>
    ''' Captions the IAssistent host reads through the properties below. init_Controls fills them
    ''' from translate; mInfo is never filled here.
    ''' </summary>
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()
    End Sub

    Private Sub init_UC()

        init_Form()
    End Sub

    ''' <summary>
    ''' Any exception, including one from init_Controls, is logged and shown in a message box
    ''' instead of being thrown to the constructor. The closing debug line runs either way.
    ''' </summary>
    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")
            Dim tp As System.Windows.Forms.ToolTip
            tp = New ToolTip
            With tp
                ' Values are in milliseconds: a tip stays 5 s, appears after 0.1 s, and switches
                ' between controls after 0.5 s.
                .AutoPopDelay = 5000
                .InitialDelay = 100
                .ReshowDelay = 500
                .ShowAlways = True
                .SetToolTip(txtToCE1, translate.GetString("Allg_RightClick"))
                .SetToolTip(txtToPcPath1, translate.GetString("Allg_RightClick"))
                .SetToolTip(cmdDropboxToPc, "Dropbox")
                .SetToolTip(cmdDropboxToScanner, "Dropbox")
                .SetToolTip(txtBatch, translate.GetString("Sync_Batch"))
            End With

            init_Controls()

        Catch e As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), e.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), e.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "End")
    End Sub

    ''' <summary>
    ''' Public, so it can be called again to reload from profile; doing so discards edits not yet
    ''' written by write_changes.
    ''' </summary>
    Public Sub init_Controls()
        mTitle = translate.GetString("uc_Sync_Files1")
        mHead1 = translate.GetString("uc_Sync_Files2")
        mHead2 = translate.GetString("uc_Sync_Files3")
        mButton1 = translate.GetString("Allg_Cancel")
        mButton2 = translate.GetString("uc_Sync_Files5")
        mButton3 = translate.GetString("uc_Sync_Files4")

        ' The receive group is shown only when the device reports file receiving.
        gbSCtoPC.Visible = scDevice.bWithReceiveFile

        With profile
            txtToCE1.Text = .syncToCe1
            txtToCE2.Text = .syncToCe2
            txtToCE3.Text = .syncToCe3
            txtToCePath1.Text = .syncToCePath1
            txtToCePath2.Text = .syncToCePath2
            txtToCePath3.Text = .syncToCePath3


            txtToPc1.Text = .syncToPC1
            txtToPc2.Text = .syncToPC2
            txtToPc3.Text = .syncToPC3
            txtToPcPath1.Text = .syncToPcPath1
            txtToPcPath2.Text = .syncToPcPath2
            txtToPcPath3.Text = .syncToPcPath3
            txtBatch.Text = .syncBatch

            ' syncAuto is a string code: "0" manual, "1" and "2" the two automatic modes. Any
            ' other value sets all three radio buttons to unchecked.
            rbEventManuell.Checked = (.syncAuto = "0")
            rbEventAutoEmpfang.Checked = (.syncAuto = "1")
            rbEventAutoConnect.Checked = (.syncAuto = "2")

            chkCeDel1.Checked = .syncCeDel1
            chkCeDel2.Checked = .syncCeDel2
            chkCeDel3.Checked = .syncCeDel3
            chkPcDel1.Checked = .syncPcDel1
            chkPcDel2.Checked = .syncPcDel2
            chkPcDel3.Checked = .syncPcDel3


        End With

        ' Without a path structure on the device, the CE path boxes show "<memory>" and are
        ' locked, along with the PC source boxes. write_changes later stores "<memory>" into the
        ' syncToCePath fields.
        If scDevice.bWithPathStructure = False Then
            txtToCePath1.Text = "<memory>"
            txtToCePath2.Text = "<memory>"
            txtToCePath3.Text = "<memory>"
            txtToCePath1.Enabled = False
            txtToCePath2.Enabled = False
            txtToCePath3.Enabled = False
            txtToPc1.Enabled = False
            txtToPc2.Enabled = False
            txtToPc3.Enabled = False

        Else
            txtToCePath1.Enabled = True
            txtToCePath2.Enabled = True
            txtToCePath3.Enabled = True
            txtToPc1.Enabled = True
            txtToPc2.Enabled = True
            txtToPc3.Enabled = True
        End If

        ' Give the file, folder and Dropbox buttons a target before any row box has had focus.
        actTextbox1 = txtToCE1
        actTextbox2 = txtToPcPath1

        Event_GroupBox.Visible = scDevice.bWithSyncAutomatic
        cmdDropboxToPc.Visible = ralmetec.bDropBoxExist
        cmdDropboxToScanner.Visible = ralmetec.bDropBoxExist
    End Sub

    ''' <summary>
    ''' Saves every control back into profile. If no radio button is checked, syncAuto keeps its
    ''' earlier value.
    ''' </summary>
    Private Sub write_changes()
        With profile

            If rbEventManuell.Checked = True Then .syncAuto = "0"
            If rbEventAutoEmpfang.Checked = True Then .syncAuto = "1"
            If rbEventAutoConnect.Checked = True Then .syncAuto = "2"


            .syncToCe1 = txtToCE1.Text
            .syncToCe2 = txtToCE2.Text
            .syncToCe3 = txtToCE3.Text
            .syncToCePath1 = txtToCePath1.Text
            .syncToCePath2 = txtToCePath2.Text
            .syncToCePath3 = txtToCePath3.Text

            .syncToPC1 = txtToPc1.Text
            .syncToPC2 = txtToPc2.Text
            .syncToPC3 = txtToPc3.Text
            .syncToPcPath1 = txtToPcPath1.Text
            .syncToPcPath2 = txtToPcPath2.Text
            .syncToPcPath3 = txtToPcPath3.Text

            .syncCeDel1 = chkCeDel1.Checked
            .syncCeDel2 = chkCeDel2.Checked
            .syncCeDel3 = chkCeDel3.Checked
            .syncPcDel1 = chkPcDel1.Checked
            .syncPcDel2 = chkPcDel2.Checked
            .syncPcDel3 = chkPcDel3.Checked

            .syncBatch = txtBatch.Text

        End With
    End Sub

    ''' <summary>
    ''' Validated fires after focus leaves the page and validation succeeds, so edits reach profile
    ''' without a button press.
    ''' </summary>
    Private Sub uc_sync_files_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Validated
        write_changes()
    End Sub
    Private Sub miInsertVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miInsertVariable.Click
        ' SourceControl is the control the context menu was opened on, so the variable goes into
        ' the right-clicked box.
        insert_Variable(ContextMenuStrip1.SourceControl)
    End Sub


    Property ScannerObject As Scanner Implements IAssistent.ScannerObject
        Set(value As Scanner)
            _Scanner = value
        End Set
        Get
            Return _Scanner
        End Get
    End Property
    Public Property Info As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal value As String)
            mInfo = value
        End Set
    End Property
    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property
    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal value As String)
            mHead1 = value
        End Set
    End Property
    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal value As String)
            mHead2 = value
        End Set
    End Property
    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal value As String)
            mButton1 = value
        End Set
    End Property

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal value As String)
            mButton2 = value
        End Set
    End Property
    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal value As String)
            mButton3 = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts without calling write_changes. The caption for this button comes from the
    ''' Allg_Cancel key.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True
    End Function
    ''' <summary>
    ''' Saves and then lets the host continue; both this and check_Button3 always return True.
    ''' </summary>
    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        write_changes()
        Return True
    End Function
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        write_changes()
        Return True
    End Function
    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub

    ''' <summary>
    ''' One handler for all six boxes, and it normalises all six each time whatever the sender. A PC
    ''' source box gets the backslash and then the wildcard: "data" becomes "\data", then "\data\*",
    ''' while "a.txt" only becomes "\a.txt". CE path boxes get only the backslash.
    ''' </summary>
    Private Sub txtToPc_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToPc1.Validated, txtToPc2.Validated, txtToPc3.Validated, txtToCePath1.Validated, txtToCePath2.Validated, txtToCePath3.Validated
        txtToPc1 = set_CePath(txtToPc1)
        txtToPc2 = set_CePath(txtToPc2)
        txtToPc3 = set_CePath(txtToPc3)
        txtToPc1 = set_FilePath(txtToPc1)
        txtToPc2 = set_FilePath(txtToPc2)
        txtToPc3 = set_FilePath(txtToPc3)

        txtToCePath1 = set_CePath(txtToCePath1)
        txtToCePath2 = set_CePath(txtToCePath2)
        txtToCePath3 = set_CePath(txtToCePath3)
    End Sub

    Private Sub txtToCE1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCE1.GotFocus
        set_Lupe(txtToCE1)
    End Sub
    Private Sub txtToCE2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCE2.GotFocus
        set_Lupe(txtToCE2)
    End Sub
    Private Sub txtToCE3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCE3.GotFocus
        set_Lupe(txtToCE3)
    End Sub
    ''' <summary>
    ''' Adds a wildcard to CE source entries that look like folders: "C:\Export" and "C:\Export\"
    ''' both become "C:\Export\*", and "C:\x.csv" stays as it is.
    ''' </summary>
    Private Sub txtToCE1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToCE1.Validated, txtToCE2.Validated, txtToCE3.Validated
        txtToCE1 = set_FilePath(txtToCE1)
        txtToCE2 = set_FilePath(txtToCE2)
        txtToCE3 = set_FilePath(txtToCE3)
    End Sub

    Private Sub cmdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFile.Click
        With OpenFileDialog1
            ' Only an existing file can be picked. Clearing FileName keeps the previous choice
            ' from being offered again.
            .CheckFileExists = True
            .FileName = ""
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                actTextbox1.Text = .FileName
            End If
        End With

    End Sub

    Private Sub txtToPcPath1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToPcPath1.GotFocus
        set_Lupe2(txtToPcPath1)
    End Sub
    Private Sub txtToPcPath2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToPcPath2.GotFocus
        set_Lupe2(txtToPcPath2)
    End Sub
    Private Sub txtToPcPath3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToPcPath3.GotFocus
        set_Lupe2(txtToPcPath3)
    End Sub

    ''' <summary>
    ''' The chosen folder replaces the whole text of the last focused PC path box; cancelling leaves
    ''' it unchanged.
    ''' </summary>
    Private Sub cmdPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPath.Click
        With FolderBrowserDialog1
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                actTextbox2.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the pnFromPc panel to the Top of the focused row so it sits beside that box, and
    ''' remembers the box as the button target. DoEvents lets the move paint at once.
    ''' </summary>
    Private Sub set_Lupe(ByVal cn As System.Windows.Forms.TextBox)
        actTextbox1 = cn
        pnFromPc.Top = actTextbox1.Top
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same as set_Lupe for the PC path rows, using pnToPc and actTextbox2.
    ''' </summary>
    Private Sub set_Lupe2(ByVal cn As System.Windows.Forms.TextBox)
        actTextbox2 = cn
        pnToPc.Top = actTextbox2.Top
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the same box after prefixing a backslash: "Data" becomes "\Data", "\Data" stays, and
    ''' empty text stays empty.
    ''' </summary>
    Private Function set_CePath(ByVal cn As TextBox) As TextBox
        If cn.Text <> "" Then
            If cn.Text.StartsWith("\") = False Then
                cn.Text = "\" & cn.Text
            End If
        End If
        Return cn
    End Function

    ''' <summary>
    ''' Any dot anywhere, even in a folder name such as "v1.2", counts as a file name and stops the
    ''' wildcard. Text already ending in "*" is left alone, and text ending in "\" gets only "*".
    ''' </summary>
    Private Function set_FilePath(ByVal cn As TextBox) As TextBox
        If cn.Text <> "" Then
            If cn.Text.IndexOf(".") = -1 Then
                If cn.Text.EndsWith("*") = False Then
                    If cn.Text.EndsWith("\") = False Then
                        cn.Text = cn.Text & "\" & "*"
                    Else
                        cn.Text = cn.Text & "*"
                    End If
                End If
            End If
        End If
        Return cn
    End Function

    Private Sub cmdDropboxToScanner_Click(sender As Object, e As EventArgs) Handles cmdDropboxToScanner.Click
        ' Replaces the whole entry with the Dropbox placeholder and a trailing backslash. A later
        ' validation turns that into "[system.dropbox]\*".
        actTextbox1.Text = "[system.dropbox]" & "\"
    End Sub

    Private Sub cmdDropboxToPc_Click(sender As Object, e As EventArgs) Handles cmdDropboxToPc.Click
        actTextbox2.Text = "[system.dropbox]" & "\"
    End Sub
End Class
