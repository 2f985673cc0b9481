' Shows one or more web pages in an embedded browser or in the system's browser, and can fill
' input fields of a loaded page from a table. Callers set the address and proxy properties before
' showing the form, and the Load handler then chooses a path: plain navigation when pDataTable is
' Nothing, form fill otherwise. The navigation steps run one after another on the UI thread. Each
' step waits, while pumping messages, until the control reports Complete.
Imports System.Net

Namespace WebBrowserIntern
Public Class frmWebBrowser

    Private _Url As String
    Private _Url2 As String
    Private _UrlEnd As String
    Private _Datatable As DataTable
    Private _Proxy As Boolean
    Private _ProxyUrl As String
    Private _ProxyByPass As Boolean
    Private _ProxyUser As String
    Private _ProxyPassword As String
    Private _ProxyDomain As String
    Private _UseExternBrowser As Boolean

    ''' <summary>
    ''' Rebuilt from the proxy properties in the Navigating handler on every navigation while pProxy
    ''' is set, and otherwise stays Nothing.
    ''' </summary>
    Private proxy As IWebProxy

    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)

    Public Property pUrl As String
        Get
            Return _Url
        End Get
        Set(value As String)
            _Url = value
        End Set
    End Property
    Public Property pUrl2 As String
        Get
            Return _Url2
        End Get
        Set(value As String)
            _Url2 = value
        End Set
    End Property
    Public Property pDataTable As DataTable
        Get
            Return _Datatable
        End Get
        Set(value As DataTable)
            _Datatable = value
        End Set
    End Property
    Public Property pUrlEnd As String
        Get
            Return _UrlEnd
        End Get
        Set(value As String)
            _UrlEnd = value
        End Set
    End Property
    Public Property pProxy As Boolean
        Get
            Return _Proxy
        End Get
        Set(value As Boolean)
            _Proxy = value
        End Set
    End Property
    Public Property pProxyUrl As String
        Get
            Return _ProxyUrl
        End Get
        Set(value As String)
            _ProxyUrl = value
        End Set
    End Property
    Public Property pProxyByPass As Boolean
        Get
            Return _ProxyByPass
        End Get
        Set(value As Boolean)
            _ProxyByPass = value
        End Set
    End Property
    Public Property pProxyUser As String
        Get
            Return _ProxyUser
        End Get
        Set(value As String)
            _ProxyUser = value
        End Set
    End Property
    Public Property pProxyPassword As String
        Get
            Return _ProxyPassword
        End Get
        Set(value As String)
            _ProxyPassword = value
        End Set
    End Property
    Public Property pProxyDomain As String
        Get
            Return _ProxyDomain
        End Get
        Set(value As String)
            _ProxyDomain = value
        End Set
    End Property

    ''' <summary>
    ''' When set, the system's browser opens the pages and this form is not shown.
    ''' The form fill of a pDataTable needs the internal browser, so in that mode only the page
    ''' opens.
    ''' </summary>
    Public Property pUseExternBrowser As Boolean
        Get
            Return _UseExternBrowser
        End Get
        Set(value As Boolean)
            _UseExternBrowser = value
        End Set
    End Property

    Private Sub frmWebBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Open_Browser()
    End Sub

    Private Sub Close_Button_Click(sender As Object, e As EventArgs) Handles Close_Button.Click
        Me.Close()
    End Sub

    Private Sub Left_Button_Click(sender As Object, e As EventArgs) Handles Left_Button.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub Right_Button_Click(sender As Object, e As EventArgs) Handles Right_Button.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        If _Proxy Then
            proxy = New WebProxy(_ProxyUrl, _ProxyByPass)
            proxy.Credentials = New NetworkCredential(_ProxyUser, _ProxyPassword, _ProxyDomain)
            If proxy Is Nothing Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Open_Browser()

        ' Call_WebForm sets and clears this cursor itself, so on the form-fill path the flag is
        ' already False before this method clears it.
        Application.UseWaitCursor = True

        ' Any table, even one with no rows, selects the form-fill path, and that path navigates
        ' only pUrl.
        If _Datatable Is Nothing Then
            Call Call_WebUrl()
        Else
            Call Call_WebForm()
        End If

        Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' With pUseExternBrowser, showing the form opens the pages in the system's browser instead;
    ''' the form stays hidden and is released.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(value As Boolean)
        ' Only showing is intercepted, and hiding still goes to the base class. With the base call
        ' skipped the form never becomes visible, and Finally disposes it even if starting a
        ' browser throws.
        If value AndAlso _UseExternBrowser Then
            Try
                Open_ExternBrowser()
            Finally
                Me.Dispose()
            End Try
        Else
            MyBase.SetVisibleCore(value)
        End If
    End Sub

    ''' <summary>
    ''' Opens the addresses of Call_WebUrl, in its order, in the system's browser.
    ''' </summary>
    Private Sub Open_ExternBrowser()
        If _Url <> String.Empty Then
            If _Url2 Is Nothing OrElse _Url2.ToLower.IndexOf("http") = -1 Then
                Start_Browser(_Url & _Url2)
            Else
                Start_Browser(_Url)
            End If
        End If
        If _Url2 <> String.Empty AndAlso _Url2.ToLower.IndexOf("http") <> -1 Then Start_Browser(_Url2)
        If _UrlEnd <> String.Empty Then Start_Browser(_UrlEnd)
    End Sub

    ''' <summary>
    ''' Opens a web address in the system's browser (also for solviLia and the add-on's shop).
    ''' Mono's shell execute fails for a web address even where xdg-open is installed, so on Unix
    ''' the address goes to xdg-open itself, escaped so that its quotes and spaces stay in it.
    ''' </summary>
    Public Shared Sub Start_Browser(url As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Uri throws for an address that is not absolute, so a relative value fails here on
            ' Unix. Other platforms pass the string to Process.Start unchanged.
            Process.Start("xdg-open", """" & New Uri(url).AbsoluteUri & """")
        Else
            Process.Start(url)
        End If
    End Sub

    Public Sub Call_WebUrl()
        With Me.WebBrowser1

            ' VB string comparison treats Nothing as equal to String.Empty, so a Nothing pUrl
            ' skips this step just as an empty one does.
            If _Url <> String.Empty Then
                If _Url2 Is Nothing OrElse _Url2.ToLower.IndexOf("http") = -1 Then
                    .Navigate(_Url & _Url2)
                Else
                    .Navigate(_Url)
                End If

                ' DoEvents lets the control process its messages so the page can load, and the
                ' loop returns only once ReadyState is Complete.
                Do
                    Application.DoEvents()
                Loop Until .ReadyState = Windows.Forms.WebBrowserReadyState.Complete
                ' The title shows the address the control ended on, which can differ from the
                ' requested one after a redirect.
                Me.Text = .Url.AbsoluteUri
            End If

            ' Entered for a full pUrl2 address, or for a suffix that was already appended above.
            ' In the suffix case nothing new is navigated and the loop only waits, and a suffix
            ' without a pUrl is dropped.
            If _Url2 <> String.Empty AndAlso (_Url <> String.Empty OrElse _Url2.ToLower.IndexOf("http") <> -1) Then
                If _Url2.ToLower.IndexOf("http") <> -1 Then
                    .Navigate(_Url2)
                End If
                Do
                    Application.DoEvents()
                Loop Until .ReadyState = Windows.Forms.WebBrowserReadyState.Complete
            End If

            If _UrlEnd <> String.Empty Then
                ' No wait follows, so this last page finishes loading after the method returns.
                .Navigate(_UrlEnd)
            End If

        End With
    End Sub

    Public Sub Call_WebForm()

        Application.UseWaitCursor = True

        With Me.WebBrowser1
            If _Url <> String.Empty Then
                ' Unlike in Call_WebUrl, the title is the requested address, and pUrl2 and pUrlEnd
                ' are ignored here.
                Me.Text = _Url
                .Navigate(_Url)
                Do
                    Application.DoEvents()
                Loop Until .ReadyState = Windows.Forms.WebBrowserReadyState.Complete
            End If

            If .Document IsNot Nothing Then
                ' In each row, column 0 is an element id and column 1 is the value written to its
                ' value attribute. Every id must exist on the page, and both cells must convert to
                ' String, or the loop throws.
                For Each sum As DataRow In _Datatable.Rows
                    .Document.GetElementById(CStr(sum(0))).SetAttribute("value", CStr(sum(1)))
                Next

                Do
                    Application.DoEvents()
                Loop Until .ReadyState = Windows.Forms.WebBrowserReadyState.Complete
            End If

        End With

        Application.UseWaitCursor = False

    End Sub


End Class
End Namespace
