' Wizard page that lets the user choose between a profile and a scanner, for a host that drives
' pages through IAssistent. Construction loads the page title, both headings and the captions for
' the second and third buttons from the translate resource keys into plain fields, which the host
' reads back through the matching properties. When the third button is checked, check_Button3
' records the radio-button choice in Info and always allows the step. The first two button checks
' allow their step unconditionally.
Imports System.ComponentModel
Imports Logging

Public Class uc_CF_Scanner
    Implements IAssistent

    ''' <summary>
    ''' Logging
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    Private bLoggedIn As Boolean


    ''' <summary>
    ''' Einstellungen zu Anwendung laden
    ''' </summary>
    Dim appConf As AppData = AppData.getInstance()

    ''' <summary>
    ''' InitializeComponent has to run first so that rbProfile and the other designer controls exist
    ''' before any page logic uses them.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub


    Private Sub init_UC()

        init_Controls()

    End Sub

    ''' <summary>
    ''' Only fills the backing fields and does not touch any control, so it can be called again to
    ''' reload the captions, for example after the language changes.
    ''' </summary>
    Public Sub init_Controls()

        mTitle = translate.GetString("uc_CF_Scanner1")
        mHead1 = translate.GetString("uc_CF_Scanner2")
        mHead2 = translate.GetString("uc_CF_Scanner3")
        mButton1 = ""
        mButton2 = translate.GetString("Allg_Cancel")
        mButton3 = translate.GetString("Allg_Ok")

    End Sub

    Private _Scanner As Scanner
    Public Property ScannerObject As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(value As Scanner)
            _Scanner = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the result of the page: check_Button3 sets it to "PROFILE" or "SCANNER", and the host
    ''' can read it through Info afterwards.
    ''' </summary>
    Private mInfo As String
    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal value As String)
            mInfo = value
        End Set
    End Property

    Private mTitle As String
    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property

    Private mHead1 As String
    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal value As String)
            mHead1 = value
        End Set
    End Property

    Private mHead2 As String
    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal value As String)
            mHead2 = value
        End Set
    End Property

    Private mButton1 As String
    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal value As String)
            mButton1 = value
        End Set
    End Property

    Private mButton2 As String
    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal value As String)
            mButton2 = value
        End Set
    End Property

    Private mButton3 As String
    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal value As String)
            mButton3 = value
        End Set
    End Property

    ''' <summary>
    ''' Returning True lets the host go ahead with this button without any check on this page.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True

    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return True

    End Function

    ''' <summary>
    ''' Stores the choice before the host moves on, so Info is only up to date after this call. If
    ''' rbProfile is checked, Info becomes "PROFILE". In every other case, including when no radio
    ''' button is checked, Info becomes "SCANNER".
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        If rbProfile.Checked = True Then
            Info = "PROFILE"
        Else
            Info = "SCANNER"
        End If
        Return True

    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub



End Class
