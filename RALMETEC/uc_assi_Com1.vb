' A wizard page for choosing the scanner device from a list. It fills the page captions from
' translation keys and stores a device code in each list item's Tag. It then reapplies the model
' saved in scDevice.sScannerModel. Clicking an item sends that item's code through set_Controls to
' RalmetecV8.Allg.setScannerDevice. The IAssistent members give the host the captions and the
' Scanner, and all three button checks return True.
Imports Logging

Public Class uc_assi_Com1
    Implements IAssistent

    Dim logmanager As IWRLogManager = IWRLogManager.getInstance
    Dim logger As ILogAbstract = logmanager.getLogger(Me.GetType)
#Region "public decl"

#End Region

#Region "private decl"
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String
    Private bBusy As Boolean = False
    ''' <summary>
    ''' The Scanner passed to the constructor, also read and replaced through ScannerObject.
    ''' </summary>
    Private _Scanner As Scanner

#End Region
    Public Sub New(Scanner As Scanner)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Scanner = Scanner
        ' Must follow InitializeComponent, because init_Controls indexes DevicesListView.Items,
        ' which the designer creates.
        init_UC()

    End Sub

    Private Sub init_UC()
        init_Controls()
    End Sub

    Private Sub init_Controls()
        ' bBusy stays True while captions, tags and the restored device are applied.
        bBusy = True

        mTitle = translate.GetString("uc_assi_Com1")
        mHead1 = translate.GetString("uc_assi_Com2")
        mHead2 = ""
        mButton1 = translate.GetString("Allg_Ende")
        ' Head2 and Button2 get empty captions on this page, while uc_assi_Com2 sets a Button2
        ' caption.
        mButton2 = ""
        mButton3 = translate.GetString("Allg_Weiter")

        ' Assign Tag values to ListView Items
        DevicesListView.Items(0).Tag = "OPN"
        ' Each Tag is the code later passed to setScannerDevice. The indexes must match the
        ' designer's item order, and the list needs at least 13 items or this indexing throws
        ' ArgumentOutOfRangeException.
        DevicesListView.Items(1).Tag = "ANDROID"
        DevicesListView.Items(2).Tag = "CE"
        DevicesListView.Items(3).Tag = "CLAB"
        DevicesListView.Items(4).Tag = "OPN2002"
        DevicesListView.Items(5).Tag = "OPNLAN"
        DevicesListView.Items(6).Tag = "SMARTSCANNDY"
        DevicesListView.Items(7).Tag = "PELNERO"
        DevicesListView.Items(8).Tag = "CS3000"
        DevicesListView.Items(9).Tag = "CS4070"
        DevicesListView.Items(10).Tag = "CS1504"
        DevicesListView.Items(11).Tag = "COMDEVICE"
        DevicesListView.Items(12).Tag = "FILE"

        'restore setting
        set_Controls(scDevice.sScannerModel)

        ' bBusy is cleared only after the saved model from scDevice.sScannerModel has been
        ' reapplied through set_Controls.
        bBusy = False
    End Sub

#Region "implement interface 'IAssistent'"
    Public Property ScannerObject As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal value As Scanner)
            _Scanner = value
        End Set
    End Property

    Public Property Info() As String Implements IAssistent.Info
        Get
            Info = mInfo
        End Get
        Set(ByVal Value As String)
            mInfo = Value
        End Set
    End Property

    Public Property Title() As String Implements IAssistent.Title
        Get
            Title = mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property

    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Head1 = mHead1
        End Get
        Set(ByVal Value As String)
            mHead1 = Value
        End Set
    End Property

    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Head2 = mHead2
        End Get
        Set(ByVal Value As String)
            mHead2 = Value
        End Set
    End Property

    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Button1 = mButton1
        End Get
        Set(ByVal Value As String)
            mButton1 = Value
        End Set
    End Property

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Button2 = mButton2
        End Get
        Set(ByVal Value As String)
            mButton2 = Value
        End Set
    End Property

    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Button3 = mButton3
        End Get
        Set(ByVal Value As String)
            mButton3 = Value
        End Set
    End Property


    ''' <summary>
    ''' All three checks return True, so this page accepts every button press without checking the
    ''' selection.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        check_Button1 = True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        check_Button2 = True
    End Function

    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        check_Button3 = True
    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing


    End Sub
#End Region

    ''' <summary>
    ''' Used both for restoring the saved model at start and for each list click. Either way, the
    ''' device code goes straight to RalmetecV8.Allg.setScannerDevice.
    ''' </summary>
    Private Sub set_Controls(sValue As String)
        bBusy = True
        RalmetecV8.Allg.setScannerDevice(sValue)
        bBusy = False
    End Sub

    Private Sub DevicesListView_Click(sender As Object, e As EventArgs) Handles DevicesListView.Click
        ' FocusedItem is the item the click landed on. Its Tag from init_Controls becomes the
        ' device code, so clicking item 12 passes "FILE".
        Dim sValue As String = DevicesListView.FocusedItem.Tag.ToString
        set_Controls(sValue)
    End Sub

End Class
