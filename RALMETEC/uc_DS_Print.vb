Imports System.IO
Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

''' <summary>
''' Settings panel of the print target (cSender.send_toPrinter): layouts from the reports folder,
''' label or list, printer, print dialog, count and sort order. Edits reach the profile on
''' Validated.
''' </summary>
Public Class uc_DS_Print
    Implements IConfigForm

    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    Public Property pView As Boolean Implements IConfigForm.pView
        Set(value As Boolean)
            Visible = value
        End Set
        Get
            Return Visible
        End Get
    End Property

    ''' <summary>
    ''' The printer list is read once; a machine without a print system simply offers none, and any
    ''' printer name can still be typed.
    ''' </summary>
    Private Sub init_UC()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")
            For Each printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                cboPrinter.Items.Add(printer)
            Next
        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
        End Try
    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            txtLayout.Text = .PrintLayout
            ' send_toPrinter prints "<layout>.lbl" for type 1 and "<layout>.lst" for any other.
            rbLabel.Checked = (.PrintType = 1)
            rbList.Checked = (.PrintType <> 1)
            cboPrinter.Text = .PrintPrinter
            chkDialog.Checked = .PrintDialog
            nudCount.Value = Math.Max(nudCount.Minimum, Math.Min(nudCount.Maximum, .PrintCount))

            ' The sort order is a DataView sort expression over the scan table's columns, which
            ' carry the field headers (property 1); names with blanks need brackets.
            cboOrder.Items.Clear()
            For i As Integer = 0 To .FieldCount - 1
                Dim col As String = RalmetecV8.Allg.get_FieldProperty(.FieldPropertyString, i, 1)
                If col <> "" Then cboOrder.Items.Add(If(col.Contains(" "), "[" & col & "]", col))
            Next
            cboOrder.Text = .PrintOrder
        End With
    End Sub

    Private Sub write_changes()
        With profile
            .PrintLayout = txtLayout.Text
            .PrintType = If(rbLabel.Checked, 1, 2)
            .PrintPrinter = cboPrinter.Text
            .PrintDialog = chkDialog.Checked
            .PrintCount = CInt(nudCount.Value)
            .PrintOrder = cboOrder.Text
        End With
    End Sub

    Private Sub uc_DS_Print_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    ''' <summary>
    ''' Picks layouts from the reports folder; their names without extension replace the list, as
    ''' send_toPrinter adds the folder and the extension itself.
    ''' </summary>
    Private Sub cmdLayout_Click(sender As Object, e As EventArgs) Handles cmdLayout.Click
        With OpenFileDialog1
            .FileName = ""
            .Multiselect = True
            .CheckFileExists = True
            .InitialDirectory = ralmetec.sPathApp & "\reports"
            .Filter = "Layouts (*.lbl;*.lst)|*.lbl;*.lst"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            txtLayout.Text = String.Join(", ", .FileNames.Select(Function(f) Path.GetFileNameWithoutExtension(f)))
            rbLabel.Checked = .FileName.ToLower().EndsWith(".lbl")
            rbList.Checked = Not rbLabel.Checked
        End With
    End Sub
End Class
