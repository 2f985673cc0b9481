''' <summary>
''' A web add-on that the program loads from &lt;program&gt;\AddOns\&lt;name&gt;.dll (AddOnFactory.getAddOn).
''' </summary>
Public Interface IAddOn
    ''' <summary>After a successful send: 1 opens the built-in browser, 2 the default browser, else none.</summary>
    Property StartBrowser As Integer
    ''' <summary>The web shop address the data goes to (and the browser opens).</summary>
    Property WebShopUrl As String
    ''' <summary>Sends the main parameters and one item parameter string per row; retMsg carries the reply or error.</summary>
    Function sendData(main As String, items As List(Of String), ByRef retMsg As String) As Boolean
End Interface
