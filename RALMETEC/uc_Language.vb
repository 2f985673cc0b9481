' Fills a combo box with language codes and preselects the stored code, with "de" used when none
' is stored. The wizard host reads this page's captions through the IAssistent properties, which
' are set once in the constructor. Every button check returns True, so this page never stops the
' wizard. Only a user commit in the combo box stores the new code and raises Ev_LanguageChanged.
Imports Logging
Imports RALMETEC.RalmetecV8.Design

''' <summary>
''' Wizard page for the interface language. The choice is written to ralmetec.sLanguage as soon as the
''' user commits it.
''' </summary>
Public Class uc_Language
    Implements IAssistent

    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())


    ''' <summary>
    ''' Raised only after ralmetec.sLanguage already holds the new code, so handlers can read it
    ''' from there.
    ''' </summary>
    Public Event Ev_LanguageChanged()

    ''' <summary>
    ''' This page only stores and returns the scanner given through ScannerObject and does not use
    ''' it.
    ''' </summary>
    Private _Scanner As Scanner

    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
       
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    Private Sub init_UC()

        init_Controls()

    End Sub

    Private Sub init_Controls()

        ' The captions are fixed German/English text and are not translated. Head2, Button2 and
        ' Button3 get empty strings. mInfo is never set here, so Info stays Nothing until a caller
        ' assigns it.
        mTitle = "Sprache festlegen / Set Language"
        mHead1 = "Sprache / Language"
        mHead2 = ""
        mButton1 = "OK"
        mButton2 = ""
        mButton3 = ""

        lblLang.Text = "Bitte wählen Sie Ihre gewünschte Dialogsprache aus," + vbNewLine + _
            "Please choose your favorite language."

        ' The "de" default is written to the shared setting at once, even if the user never
        ' commits a choice.
        If ralmetec.sLanguage = String.Empty Then ralmetec.sLanguage = "de"

        Dim lstLanguage As New ArrayList
        ' The IDs are the codes kept in ralmetec.sLanguage. A stored code not listed here matches no
        ' entry.
        lstLanguage.Add(New cComboBox("de", "Deutsch"))
        lstLanguage.Add(New cComboBox("en", "English"))
        lstLanguage.Add(New cComboBox("es", "Español"))


        ' Binding the DataSource selects the first item, but SelectionChangeCommitted fires only
        ' for user actions, so binding does not overwrite sLanguage.
        cboLanguage.DataSource = lstLanguage
        cboLanguage.DisplayMember = "Name"
        cboLanguage.ValueMember = "ID"

        ' This needs ValueMember to be set first. It matches by code: "en" selects "English", and
        ' an unlisted code leaves the binding's first-item selection.
        cboLanguage.SelectedValue = ralmetec.sLanguage

    End Sub

#Region "Properties"
    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal value As Scanner)
            _Scanner = value
        End Set
    End Property

    Public Property Info() As String Implements IAssistent.Info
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

#End Region

#Region "Methods"

    ''' <summary>
    ''' All three checks return True unconditionally, so this page never vetoes a button.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return True
    End Function

    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        Return True
    End Function

    ''' <summary>
    ''' Nothing to save on closing, because the choice is already stored when the user commits it.
    ''' </summary>
    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub

#End Region

    Private Sub cboLanguage_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLanguage.SelectionChangeCommitted
        ' SelectedValue is the cComboBox ID, for example "es" when "Español" is chosen.
        ralmetec.sLanguage = cboLanguage.SelectedValue.ToString

        ' sLanguage is stored before the event, so it stays changed even when a handler throws.
        ' The exception is shown to the user.
        Try
            RaiseEvent Ev_LanguageChanged()
        Catch ex As Exception
            IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try


    End Sub

End Class
