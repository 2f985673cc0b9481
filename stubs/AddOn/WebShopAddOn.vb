' A stand-in for a web shop add-on (no add-on ships with the program). It implements
' AddOnInterface.IAddOn and sends what sendData receives to WebShopUrl as one HTTP POST
' (application/x-www-form-urlencoded): the field "main" once and the field "item" once per item, in
' order. The reply body comes back in retMsg; any HTTP or network error gives False with its message.
Imports System.Net
Imports System.Text
Imports AddOnInterface

Public Class WebShopAddOn
    Implements IAddOn

    Public Property StartBrowser As Integer Implements IAddOn.StartBrowser
    Public Property WebShopUrl As String Implements IAddOn.WebShopUrl

    Public Function sendData(main As String, items As List(Of String), ByRef retMsg As String) As Boolean Implements IAddOn.sendData
        Dim body As New StringBuilder("main=" & Uri.EscapeDataString(If(main, "")))
        If items IsNot Nothing Then
            For Each item As String In items
                body.Append("&item=").Append(Uri.EscapeDataString(If(item, "")))
            Next
        End If
        Try
            Using client As New WebClient()
                client.Encoding = Encoding.UTF8
                client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                retMsg = client.UploadString(WebShopUrl, "POST", body.ToString())
            End Using
            Return True
        Catch ex As Exception
            retMsg = ex.Message
            Return False
        End Try
    End Function
End Class
