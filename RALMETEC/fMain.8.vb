' Declares a delegate with no arguments or result for the main form, and a three-value
' notification state.
Option Strict Off
Option Explicit On

Partial Public Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

#Region "Windows Form Designer generated code "
#End Region

#Region " Declarations "
    Private Delegate Sub VerarbeiteScanEvents()
#End Region

    Public Enum NotifyState
        Busy
        NotBusy
        Ballon
    End Enum

End Class
