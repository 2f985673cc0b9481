Imports ScannerInterface
Imports System.Drawing
Imports System.ComponentModel

<ToolboxBitmap(GetType(CLABBARCODESCANNER), "CLABBARCODESCANNER.bmp")> _
Partial Public Class CLABBARCODESCANNER

    ''' <summary>
    ''' The base constructor runs first, so designer values like BackColor override base defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
