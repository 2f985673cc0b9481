' Manages scanner licence entries kept in the "scanner" section of lic.ini in the application
' path. The list view is rebuilt from cReg().getScannerLicences() when the form loads and after
' every change. Adding and editing go through cReg().checkScannerLicence, while delete, export and
' import read or write the INI file directly. Export writes each entry as a key=value line into a
' .lic file, and import reads such lines back into the same section.
Imports RALMETEC.WELNOLIN.Allg

Public Class frmLicScanner
    Private appConf As AppData = AppData.getInstance()
    Private _Scanner As Scanner

    Private Sub frmLicScanner_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        fill_ListView()

    End Sub

    Private Sub miEnd_Click(sender As Object, e As EventArgs) Handles miEnd.Click

        Me.Close()

    End Sub

    Private Sub miNew_Click(sender As Object, e As EventArgs) Handles miNew.Click

        ' "new" is passed in place of a serial number to create an entry; the list is reloaded
        ' only when the call returns True.
        If New cReg().checkScannerLicence("new") = True Then
            fill_ListView()
        End If
    End Sub

    Private Sub miEdit_Click(sender As Object, e As EventArgs) Handles miEdit.Click

        If ListView.SelectedItems.Count > 0 Then

            If New cReg().checkScannerLicence(ListView.SelectedItems(0).Text) = True Then
                fill_ListView()
            End If
        Else
            show_Message(translate.GetString("frmLicScanner1"), MsgBoxStyle.Critical, "")

        End If

    End Sub

    Private Sub ListView_DoubleClick(sender As Object, e As EventArgs) Handles ListView.DoubleClick

        ' Opens the first selected serial number the same way miEdit does.
        If New cReg().checkScannerLicence(ListView.SelectedItems(0).Text) = True Then
            fill_ListView()
        End If
    End Sub

    Private Sub miDelete_Click(sender As Object, e As EventArgs) Handles miDelete.Click

        If ListView.SelectedItems.Count > 0 Then
            Dim sSN As String = ListView.SelectedItems(0).Text

            ' Writes Nothing as the value for the selected serial number's key, then reloads the
            ' list so the change is visible.
            IWR_ALLG_WIN.IWR_WIN.IO.INIWrite(ralmetec.sPathApp & "\lic.ini", "scanner", sSN, Nothing)
            fill_ListView()
        Else
            show_Message(translate.GetString("frmLicScanner1"), MsgBoxStyle.Critical, "")

        End If

    End Sub

    Private Sub miExport_Click(sender As Object, e As EventArgs) Handles miExport.Click

        Dim ScannerSns As New List(Of scannerSNOs)
        Dim Datei As System.IO.StreamWriter
        Dim data() As String
        Dim i As Integer

        ' Export only goes ahead when a licence list is returned; Nothing leads to the
        ' frmLicScanner4 message instead.
        ScannerSns = New cReg().getScannerLicences()

        If ScannerSns IsNot Nothing Then
            With OpenFileDialog1
                .Title = translate.GetString("frmLicScanner2")
                ' A file that does not exist yet may be chosen; if an existing file is picked, the
                ' Yes/No prompt below decides whether to overwrite it.
                .CheckFileExists = False
                .FileName = ralmetec.sProfile & ".lic"
                .Filter = translate.GetString("frmLicScanner3") & "|*.lic"
                .CheckPathExists = True

                If .ShowDialog() = DialogResult.OK Then

                    If System.IO.File.Exists(.FileName) = True Then
                        If show_Message(translate.GetString("Err_FileExist"), MsgBoxStyle.YesNo, translate.GetString("Allg_Warnung")) = MsgBoxResult.No Then Exit Sub
                    End If
                    ' False opens the file for overwriting, not appending.
                    Datei = New System.IO.StreamWriter(.FileName, False)

                    ' Reading the section without a key gives its key names separated by null
                    ' characters, so each element after the split is one serial number.
                    data = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(ralmetec.sPathApp & "\lic.ini", "scanner").Split(vbNullChar)

                    For i = 0 To data.Length - 1
                        ' Serial SN1 with licence ABC becomes the line "SN1=ABC", which is the
                        ' format the import splits on "=".
                        Datei.WriteLine(data(i) & "=" _
                                        & IWR_ALLG_WIN.IWR_WIN.IO.INIRead(ralmetec.sPathApp & "\lic.ini", "scanner", data(i), ""))

                    Next

                    Datei.Close()
                    show_Message(translate.GetString("frmLicScanner3") & " " & .FileName, MsgBoxStyle.Information, "")

                End If

            End With
        Else
            show_Message(translate.GetString("frmLicScanner4"), MsgBoxStyle.Critical, "")
        End If

    End Sub

    Private Sub miImport_Click(sender As Object, e As EventArgs) Handles miImport.Click

        Dim Datei As IO.StreamReader

        Dim SNO As String()

        With OpenFileDialog1

            .Title = translate.GetString("frmLicScanner5")
            .CheckFileExists = True
            .FileName = ralmetec.sProfile & ".lic"
            .Filter = translate.GetString("frmLicScanner6") & "|*.lic"

            If .ShowDialog() = DialogResult.OK Then

                ' Encoding.Default reads the file with the system's ANSI code page.
                Datei = New IO.StreamReader(.FileName, System.Text.Encoding.Default)

                Dim strLine As String


                ' ReadLine returns Nothing at the end of the file, which skips the write and ends
                ' the loop.
                Do
                    strLine = Datei.ReadLine()

                    If Not strLine Is Nothing Then

                        ' In "SN1=ABC", SNO(0) is the key SN1 and SNO(1) is the licence ABC
                        ' written to the section.
                        SNO = strLine.Split("=")

                        IWR_ALLG_WIN.IWR_WIN.IO.INIWrite(ralmetec.sPathApp & "\lic.ini", "scanner", SNO(0), SNO(1))
                    End If

                Loop While Not strLine Is Nothing
                Datei.Close()

                fill_ListView()

                show_Message(translate.GetString("frmLicScanner7"), MsgBoxStyle.Information, "")


            End If

        End With

    End Sub

    ''' <summary>
    ''' Clears the list, then adds one row per entry with the scanner in the first column and the
    ''' licence as a sub item; if Nothing is returned, the list stays empty.
    ''' </summary>
    Private Sub fill_ListView()

        Dim ScannerSns As New List(Of scannerSNOs)
        Dim li As ListViewItem
        Dim SNO As scannerSNOs
        ScannerSns = New cReg().getScannerLicences()
        ListView.Items.Clear()

        If ScannerSns IsNot Nothing Then
            For Each SNO In ScannerSns
                li = New ListViewItem(SNO.Scanner)

                li.SubItems.Add(SNO.Licence)

                ListView.Items.Add(li)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores the given scanner after the designer controls are created.
    ''' </summary>
    Public Sub New(Scanner As Scanner)


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Scanner = Scanner

    End Sub

End Class
