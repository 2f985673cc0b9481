' Wraps another IAddOn. sendData copies this wrapper's shop URL into the wrapped add-on, delegates
' the send to it, and only on success opens the shop page as StartBrowser selects. The wrapped
' add-on comes from the constructor.
Imports AddOnInterface
Imports WebBrowserIntern
Imports RALMETEC.RalmetecV8

Public Class AddOn
    Implements IAddOn
    Private objAddOn As IAddOn

    Public Sub New(AddOn As IAddOn)
        Me.objAddOn = AddOn
    End Sub

    Private _startBrowser As Integer
    ''' <summary>
    ''' Chooses the browser after a successful send: 1 opens an internal browser form with proxy
    ''' settings, 2 calls Start_Browser, and any other value opens nothing.
    ''' </summary>
    Public Property StartBrowser As Integer Implements IAddOn.StartBrowser
        Get
            Return _startBrowser
        End Get
        Set(ByVal Value As Integer)
            _startBrowser = Value
        End Set
    End Property
    Private _webShopUrl As String
    Public Property WebShopUrl As String Implements IAddOn.WebShopUrl
        Get
            Dim ret As String = _webShopUrl
            Return ret
        End Get
        Set(ByVal Value As String)
            _webShopUrl = Value
        End Set
    End Property

    Private _mainParams As String
    Public Property MainParams As String
        Get
            Return _mainParams
        End Get
        Set(ByVal Value As String)
            _mainParams = Value
        End Set
    End Property
    Private _itemParams As String
    Public Property ItemParams As String
        Get
            Return _itemParams
        End Get
        Set(ByVal Value As String)
            _itemParams = Value
        End Set
    End Property

    Public Function sendData(main As String, items As List(Of String), ByRef retMsg As String) As Boolean Implements IAddOn.sendData
        ' Copied before the call so that the wrapped add-on sends against this wrapper's URL.
        objAddOn.WebShopUrl = _webShopUrl
        Dim bret As Boolean = objAddOn.sendData(main, items, retMsg)
        If bret Then
            Select Case _startBrowser
                Case 1
                    Dim browser As New WebBrowserIntern.frmWebBrowser()
                    ' The URL is read back from the wrapped add-on, so any change it made during
                    ' sendData is the one shown.
                    browser.pUrl = objAddOn.WebShopUrl
                    browser.pProxy = Allg.get_ProxySettings(browser.pProxyUrl, browser.pProxyUser, browser.pProxyPassword, browser.pProxyDomain, browser.pProxyByPass)
                    browser.Show()
                    browser = Nothing
                Case 2
                    WebBrowserIntern.frmWebBrowser.Start_Browser(objAddOn.WebShopUrl)
            End Select
        End If
        Return bret
    End Function

End Class
