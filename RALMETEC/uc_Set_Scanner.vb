Imports Logging
Imports IWR_ALLG_WIN

Public Class uc_Set_Scanner
    ''' <summary>
    ''' Starts True so the handlers ignore the change events raised while cboScanner is bound and
    ''' filled below.
    ''' </summary>
    Private isBusy As Boolean = True
    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Public Enum PortValues
        None = 0
        Numbers = 1
        Letters = 2
    End Enum

    ''' <summary>
    ''' Riase the Event "Ev_ScannerChanged" to do some action in the mainform
    ''' </summary>
    Public Event Ev_ScannerChanged(sScanner As String, reInit As Boolean)
    ''' <summary> 
    ''' Raise the event 'Ev_PortChanged' to inform the mainform
    ''' </summary>
    Public Event Ev_PortChanged()

    

#Region "INIT_AND_DISPOSE"


    ''' <summary>
    ''' To init all the controls - call this after VIS_DEV.InitAllVisDevices
    ''' </summary>
    Public Sub init_UC()
        init_Controls()
    End Sub

    ''' <summary>
    ''' Set initial size and fill combobox with devices
    ''' </summary>
    Private Sub init_Controls()

        'Set size of Mainpanel
        Me.Size = pn.Size

        'Write Scanner in Combobox 
        Dim SC As New ArrayList

        'Fill Comboboxen   ' 01.07.2013 Use definitions from function getScannerNames in RalmetecV8.Allg
        SC = RalmetecV8.Allg.getScannerNames()
        cboScanner.DataSource = SC
        cboScanner.DisplayMember = "Name"
        cboScanner.ValueMember = "ID"

        'Initialvalue Scanner
        If profile.sScanner = "FILE" Then cboScanner.SelectedValue = "OPN"
        ' Handlers run from here on, so the selection of the saved scanner below builds the port
        ' list and raises Ev_ScannerChanged.
        isBusy = False

        'Showing names on labels in different langs - Port Combo done in Autodetect
        ' 18.01.2013 New tooltips for dis/enabled controls, language dependant
        Dim tt As New Windows.Forms.ToolTip
        With tt
            .AutoPopDelay = 5000
            .InitialDelay = 100
            .ReshowDelay = 500
            .ShowAlways = True


            .SetToolTip(cboPorts, translate.GetString("uc_Set_Scanner2"))
            .SetToolTip(cboScanner, translate.GetString("uc_Set_Scanner3"))
            .SetToolTip(DevMgPictureBox, translate.GetString("uc_Set_Scanner4"))

        End With

        If profile.sScanner IsNot Nothing Then
            Dim bAlreadySelected As Boolean = cboScanner.SelectedValue IsNot Nothing AndAlso cboScanner.SelectedValue.ToString = profile.sScanner
            cboScanner.SelectedValue = profile.sScanner
            If bAlreadySelected Then cboScanner_SelectedValueChanged(cboScanner, EventArgs.Empty)
            'at the moment not used we can have com port or comPort like COM-Device
            If (scDevice.sNeedPort = "letter") Or (scDevice.sNeedPort = "true") Then
            Else
            End If

        End If


    End Sub
#End Region


#Region "IWRControlls"

    Private Sub cboPorts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPorts.SelectedIndexChanged
        'Set selected Port for later saving to registry
        If isBusy = False Then
            scDevice.sPort = cboPorts.SelectedItem.ToString
            RaiseEvent Ev_PortChanged()
        End If

    End Sub


    Private Sub cboScanner_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboScanner.SelectedValueChanged

        If isBusy = False Then

            Try

                RalmetecV8.Allg.set_ScannerImage(picScanner, cboScanner.SelectedValue.ToString)

                ' A value not listed here leaves the port list and its visibility as they were.
                Select Case cboScanner.SelectedValue.ToString
                    Case "CS1504", "OPN", "CLAB", "SMARTSCANNDY", "OPN2002", "COMDEVICE"
                        ' Numbered ports also show the Device Manager icon; lettered ports do not.
                        Call set_Ports(PortValues.Numbers, True)
                    Case "CS3000", "PELNERO", "CS4070"
                        Call set_Ports(PortValues.Letters, False)
                    Case "CE", "ANDROID"
                        Call set_Ports(PortValues.None, False)
                    Case "NULL", "OPNLAN", "FILE"
                        Call set_Ports(PortValues.None, False)
                End Select

            Catch ex As Exception

            End Try

            ' Raised even when the image or port step above threw, and always with reInit False.
            RaiseEvent Ev_ScannerChanged(cboScanner.SelectedValue.ToString, False)

        End If

    End Sub

    Private Sub DevMgPictureBox_Click(sender As Object, e As EventArgs) Handles DevMgPictureBox.Click
        IWR_WIN.IO.ExecShell("rundll32.exe", "devmgr.dll,DeviceManager_Execute", ProcessWindowStyle.Normal)
    End Sub

    Private Sub set_Ports(ByVal ShowPorts As PortValues, ByVal bShowDManager As Boolean)
        'Modified: 03.11.2011 added boolean bShowDManager to show additional 
        '          Device Manager Button for Win Constellation
        Dim i As Integer = 0

        Me.pnPort.SuspendLayout()
        ' Cleared first so numbers and letters never mix; for None the list stays empty.
        Me.cboPorts.Items.Clear()

        Select Case ShowPorts
            Case PortValues.Numbers
                ' s(254) holds 255 entries, so the ports run from "1" to "255".
                Dim s(254) As String
                For i = 0 To 254 Step 1
                    s(i) = (i + 1).ToString
                Next

                Me.cboPorts.Items.AddRange(s)

            Case PortValues.Letters
                Dim s(25) As String

                For i = 0 To s.Length - 1
                    ' Codes 65 to 90 give "A" to "Z".
                    s(i) = ChrW(i + 65)
                Next

                Me.cboPorts.Items.AddRange(s)

            Case Else
                'Do nothing
        End Select

        'we have the normal port we can set in Combo
        'For UC base use the right naming
        Try

            ' If the saved port matches an entry, that entry becomes selected.
            Me.cboPorts.Text = scDevice.sPort

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        'now if the old(saved) port is not in the infostring set it to first entry of list
        If scDevice.sPort IsNot Nothing Then
            ' Falling back to the first entry fires cboPorts_SelectedIndexChanged, which stores
            ' that port and raises Ev_PortChanged.
            If cboPorts.SelectedItem Is Nothing And cboPorts.Items.Count > 0 Then
                'No selecteditem, set to first available port Item
                cboPorts.Text = cboPorts.Items(0).ToString()
            End If
        End If

        'set visibilities
        Me.pnPort.Visible = CBool(ShowPorts)
        ' pnPort shows only for Numbers and Letters, since CBool(None) is False; the icon sits
        ' inside pnPort and hides with it.
        Me.DevMgPictureBox.Visible = bShowDManager
        Me.pnPort.ResumeLayout()

    End Sub


#End Region

End Class
