' Provides a wizard page that shows and edits the serial port settings held on scDevice: the baud
' rate, the line suffix, and a parameter string of comma-separated key=value pairs. The
' constructor loads the page captions through translate and fills the controls from scDevice via
' get_Param, so the controls reflect the stored values as soon as the page exists. The host wizard
' reads the caption properties and calls the check_Button functions. Only check_Button3 writes the
' controls back via set_Param, in the same pair format that get_Param parses.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Threading
Imports IWR_ALLG_WIN
Imports Logging

Public Class uc_assi_Com3
    Implements IAssistent

#Region "DeclareLokalVars"
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger([GetType])

    Private bLoggedIn As Boolean

    Private appConf As AppData = AppData.getInstance()

    'zusätzliche Variablendefinition für Interfacezugehörigkeit
    Private _Scanner As Scanner

    Dim mTitle As String
    Dim mHead1 As String
    Dim mHead2 As String
    Dim mButton1 As String
    Dim mButton2 As String
    Dim mButton3 As String

    Dim mInfo As String
#End Region

    ''' <summary>
    ''' InitializeComponent must run before init_UC, because get_Param writes into the designer
    ''' controls.
    ''' </summary>
    Public Sub New(ByVal Scanner As Scanner)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        _Scanner = Scanner
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()
    End Sub

    Private Sub init_UC()

        init_Controls()
    End Sub

    Private Sub init_Controls()
        mTitle = translate.GetString("uc_assi_Com1")
        mHead1 = translate.GetString("uc_assi_Com4")
        mHead2 = ""
        mButton1 = translate.GetString("Allg_Ende")
        mButton2 = translate.GetString("Allg_Zurück")
        mButton3 = translate.GetString("Allg_Weiter")

        chkDTR.Enabled = True
        chkRTS.Enabled = True
        get_Param(scDevice.sPortParameter)

    End Sub

    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal value As Scanner)
            _Scanner = value
        End Set
    End Property


    Public Property Info As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(value As String)
            mInfo = value
        End Set
    End Property

    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(Value As String)
            mTitle = Value
        End Set
    End Property

    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(Value As String)
            mHead1 = Value
        End Set
    End Property

    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(Value As String)
            mHead2 = Value
        End Set
    End Property

    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(Value As String)
            mButton1 = Value
        End Set
    End Property

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(Value As String)
            mButton2 = Value
        End Set
    End Property

    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(Value As String)
            mButton3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Ending and going back are always allowed and save nothing, so edits on this page are kept
    ''' only when leaving through Button3.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        'Buttonbedingung erfüllt -> true zurückgeben
        Return True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        'Buttonbedingung erfüllt -> true zurückgeben
        Return True
    End Function

    ''' <summary>
    ''' Copies the controls into scDevice before allowing the step, so the following page sees the
    ''' new settings.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        'UC-Werte in Scanner-Parameter speichern
        set_Param()
        'Buttonbedingung erfüllt -> true zurückgeben
        Return True
    End Function

    ''' <summary>
    ''' No cleanup is done when the wizard closes.
    ''' </summary>
    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub


    Private Sub get_Param(sParam As String)

        ' Each combo starts at its first list entry, so keys absent from the parameter string
        ' still show a value. This needs at least one item in each list, and it sits outside the
        ' Try.
        Me.cboBits.Text = cboBits.Items.Item(0).ToString
        Me.cboHandShake.Text = cboHandShake.Items.Item(0).ToString
        Me.cboParity.Text = cboParity.Items.Item(0).ToString
        Me.cboStop.Text = cboStop.Items.Item(0).ToString
        Me.cboSuffix.Text = cboSuffix.Items.Item(0).ToString

        Try
            Me.cboBaud.Text = scDevice.sPortBaud
            Me.cboSuffix.Text = scDevice.sPortSuffix
            ' With an empty string, only baud and suffix are taken. The remaining controls keep
            ' the defaults above or their designer state.
            If Not sParam = String.Empty Then
                ' The trailing comma gives the last pair the same "," end marker that
                ' WertAusString is given for every key; for example, "databits=8,dtr=true" becomes
                ' "databits=8,dtr=true,".
                sParam = sParam & ","
                Me.cboBits.Text = IWR_WIN.Text.WertAusString(sParam, "databits=", ",", False, "")
                ' Only the exact lowercase text "true" checks the box, and set_Param writes that
                ' same spelling.
                Me.chkDTR.Checked = (IWR_WIN.Text.WertAusString(sParam, "dtr=", ",", False, "") = "true")
                Me.chkRTS.Checked = (IWR_WIN.Text.WertAusString(sParam, "rts=", ",", False, "") = "true")
                Me.txtBuffer.Text = IWR_WIN.Text.WertAusString(sParam, "buffer=", ",", False, "")
                ' Val returns 0 for empty or non-numeric text, so a missing buffer falls back to
                ' 4096. The timeout below likewise falls back to 1000.
                If Val(Me.txtBuffer.Text) = 0 Then
                    Me.txtBuffer.Text = "4096"
                End If
                Me.txtTimeOut.Text = IWR_WIN.Text.WertAusString(sParam, "timeout=", ",", False, "")
                If Val(Me.txtTimeOut.Text) = 0 Then
                    Me.txtTimeOut.Text = "1000"
                End If
                Me.cboParity.Text = IWR_WIN.Text.WertAusString(sParam, "parity=", ",", False, "")
                Me.cboStop.Text = IWR_WIN.Text.WertAusString(sParam, "stopbits=", ",", False, "")
                Me.cboHandShake.Text = IWR_WIN.Text.WertAusString(sParam, "handshake=", ",", False, "")

            End If
        Catch ex As Exception
            ' Any failure in the block surfaces as a new exception with the translated message,
            ' and the original exception is not attached.
            Throw New Exception(translate.GetString("Err_ScannerParam"))

        End Try


    End Sub

    Private Sub set_Param()

        With scDevice
            .sPortBaud = Me.cboBaud.Text
            .sPortSuffix = Me.cboSuffix.Text
            .sPortParameter = String.Empty

            ' Every pair, the last included, ends with a comma, e.g.
            ' "databits=8,dtr=true,rts=false,buffer=4096,timeout=1000,...", matching the format
            ' get_Param reads back. Values are copied as typed, without validation.
            .sPortParameter = "databits=" & Me.cboBits.Text & ","
            .sPortParameter &= "dtr=" & IIf(Me.chkDTR.Checked, "true", "false").ToString & ","
            .sPortParameter &= "rts=" & IIf(Me.chkRTS.Checked, "true", "false").ToString & ","
            .sPortParameter &= "buffer=" & Me.txtBuffer.Text & ","
            .sPortParameter &= "timeout=" & Me.txtTimeOut.Text & ","
            .sPortParameter &= "parity=" & Me.cboParity.Text & ","
            .sPortParameter &= "stopbits=" & Me.cboStop.Text & ","
            .sPortParameter &= "handshake=" & Me.cboHandShake.Text & ","

        End With

    End Sub

End Class
