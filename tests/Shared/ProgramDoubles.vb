Imports System.Data

''' <summary>The translations as keys: the program's messages name the resource they come from.</summary>
Friend Class KeyResources
    Inherits Resources.ResourceManager
    Public Overrides Function GetString(name As String) As String
        Return name
    End Function
    Public Overrides Function GetString(name As String, culture As Globalization.CultureInfo) As String
        Return name
    End Function
End Class

''' <summary>A main window that shows nothing, for cReceiver and cSender; it keeps the table whose row icons were set last.</summary>
Friend Class NoView
    Implements RALMETEC.IViewRefresh
    Public Shown As DataTable
    Public Sub SetRowIcons(dt As DataTable) Implements RALMETEC.IViewRefresh.SetRowIcons
        Shown = dt
    End Sub
    Public Sub SetNotify(eMode As RALMETEC.fMain.NotifyState, sMsg As String) Implements RALMETEC.IViewRefresh.SetNotify
    End Sub
    Public Sub SetLog(sText As String) Implements RALMETEC.IViewRefresh.SetLog
    End Sub
    Public Property pBar_ActValue As Integer Implements RALMETEC.IViewRefresh.pBar_ActValue
    Public Property pBar_Visible As Boolean Implements RALMETEC.IViewRefresh.pBar_Visible
    Public Property pBar_MaxValue As Integer Implements RALMETEC.IViewRefresh.pBar_MaxValue
End Class
