' Builds a settings control that edits profile values in two grids and writes them back when the
' control loses validated focus. Init_Controls loads the two checkboxes and rebuilds both backing
' tables: fill_Pos builds a grid of per-field visible and enabled flags parsed from pipe-separated
' field strings, and fill_App builds ten fixed application-variable rows. The Validated handler
' calls write_changes, which copies the tables back into profile by fixed row and column
' positions, so it needs both tables built first. The variable button appends a picked variable to
' the value cell of the current app row and is shown only after a value cell is clicked.
Imports Logging
Imports RALMETEC.RalmetecV8

Public Class uc_DE_ManEntry
    Implements IConfigForm
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    ''' <summary>
    ''' One logger per instance, keyed by the runtime type; init_Form uses it for start, end and
    ''' error messages.
    ''' </summary>
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    ''' <summary>
    ''' Column 0 holds row labels and each later column is one field, tagged with its field index;
    ''' row 0 holds the visible flags and row 1 the enabled flags.
    ''' </summary>
    Private _dtColumns As DataTable
    ''' <summary>
    ''' Ten rows in fixed order, row n being variable n+1, with columns 0 label, 1 description, 2
    ''' value, 3 visible, 4 update, 5 must and 6 save; write_changes reads these positions directly.
    ''' </summary>
    Private _dtApps As DataTable

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Runs after InitializeComponent because it sets tooltip and label text on the controls
        ' the designer creates.
        init_UC()
    End Sub

    ''' <summary>
    ''' Showing or hiding the configuration page maps straight onto the control's Visible flag.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Visible
        End Get
        Set(value As Boolean)
            Visible = value
        End Set
    End Property

    Private Sub init_UC()
        init_Form()

    End Sub

    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")

            Dim ToolTip1 As New ToolTip

            ' Set up the ToolTip text for the Object.
            ToolTip1.AutoPopDelay = 5000
            ' Tooltip timings are in milliseconds: show after 100, hide after 5000, and 500
            ' between neighbouring tooltips.
            ToolTip1.InitialDelay = 100
            ToolTip1.ReshowDelay = 500
            ToolTip1.ShowAlways = True

            ToolTip1.SetToolTip(cmdVar, translate.GetString("Allg_InsertVar"))

            ' The translated texts take a {0} placeholder, filled with a line break so one
            ' resource string can span two lines.
            lblInfo.Text = String.Format(translate.GetString("uc_HID_Info"), vbCrLf)
            lblInfoPos.Text = String.Format(translate.GetString("uc_HID_InfoPos"), vbCrLf)

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            ' Any failure while setting up texts is logged and shown in a critical message box;
            ' the control stays usable and the end message below is still logged.
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)

        End Try
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "End")

    End Sub

    ''' <summary>
    ''' Reloads everything from profile; each call rebuilds both tables, so edits not yet written by
    ''' write_changes are discarded.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile

            chkHID.Checked = .appHID
            chkWindowActive.Checked = .appWindowsActive

        End With

        ' fill_Pos and fill_App each replace their own table and grid, so their order does not
        ' matter to each other.
        fill_Pos()
        fill_App()

    End Sub
    ''' <summary>
    ''' Copies the grid state back into profile: first the ten variable rows, then the
    ''' must-overrides, then the checkboxes, then the per-field flags.
    ''' </summary>
    Private Sub write_changes()
        Dim col_value As String

        With profile

            ' Rows are addressed by position, which matches variable numbers only because fill_App
            ' adds them in order 1 to 10.
            .appVar1_Desc = _dtApps.Rows(0)(1).ToString
            .appVar2_Desc = _dtApps.Rows(1)(1).ToString
            .appVar3_Desc = _dtApps.Rows(2)(1).ToString
            .appVar4_Desc = _dtApps.Rows(3)(1).ToString
            .appVar5_Desc = _dtApps.Rows(4)(1).ToString
            .appVar6_Desc = _dtApps.Rows(5)(1).ToString
            .appVar7_Desc = _dtApps.Rows(6)(1).ToString
            .appVar8_Desc = _dtApps.Rows(7)(1).ToString
            .appVar9_Desc = _dtApps.Rows(8)(1).ToString
            .appVar10_Desc = _dtApps.Rows(9)(1).ToString

            .appVar1_Value = _dtApps.Rows(0)(2).ToString
            .appVar2_Value = _dtApps.Rows(1)(2).ToString
            .appVar3_Value = _dtApps.Rows(2)(2).ToString
            .appVar4_Value = _dtApps.Rows(3)(2).ToString
            .appVar5_Value = _dtApps.Rows(4)(2).ToString
            .appVar6_Value = _dtApps.Rows(5)(2).ToString
            .appVar7_Value = _dtApps.Rows(6)(2).ToString
            .appVar8_Value = _dtApps.Rows(7)(2).ToString
            .appVar9_Value = _dtApps.Rows(8)(2).ToString
            .appVar10_Value = _dtApps.Rows(9)(2).ToString

            ' Columns 3 to 6 hold Boolean values, so CBool only converts the boxed cell value.
            .appVisible1 = CBool(_dtApps.Rows(0)(3))
            .appVisible2 = CBool(_dtApps.Rows(1)(3))
            .appVisible3 = CBool(_dtApps.Rows(2)(3))
            .appVisible4 = CBool(_dtApps.Rows(3)(3))
            .appVisible5 = CBool(_dtApps.Rows(4)(3))
            .appVisible6 = CBool(_dtApps.Rows(5)(3))
            .appVisible7 = CBool(_dtApps.Rows(6)(3))
            .appVisible8 = CBool(_dtApps.Rows(7)(3))
            .appVisible9 = CBool(_dtApps.Rows(8)(3))
            .appVisible10 = CBool(_dtApps.Rows(9)(3))

            .appUpdate1 = CBool(_dtApps.Rows(0)(4))
            .appUpdate2 = CBool(_dtApps.Rows(1)(4))
            .appUpdate3 = CBool(_dtApps.Rows(2)(4))
            .appUpdate4 = CBool(_dtApps.Rows(3)(4))
            .appUpdate5 = CBool(_dtApps.Rows(4)(4))
            .appUpdate6 = CBool(_dtApps.Rows(5)(4))
            .appUpdate7 = CBool(_dtApps.Rows(6)(4))
            .appUpdate8 = CBool(_dtApps.Rows(7)(4))
            .appUpdate9 = CBool(_dtApps.Rows(8)(4))
            .appUpdate10 = CBool(_dtApps.Rows(9)(4))

            .appMust1 = CBool(_dtApps.Rows(0)(5))
            .appMust2 = CBool(_dtApps.Rows(1)(5))
            .appMust3 = CBool(_dtApps.Rows(2)(5))
            .appMust4 = CBool(_dtApps.Rows(3)(5))
            .appMust5 = CBool(_dtApps.Rows(4)(5))
            .appMust6 = CBool(_dtApps.Rows(5)(5))
            .appMust7 = CBool(_dtApps.Rows(6)(5))
            .appMust8 = CBool(_dtApps.Rows(7)(5))
            .appMust9 = CBool(_dtApps.Rows(8)(5))
            .appMust10 = CBool(_dtApps.Rows(9)(5))

            .appSave1 = CBool(_dtApps.Rows(0)(6))
            .appSave2 = CBool(_dtApps.Rows(1)(6))
            .appSave3 = CBool(_dtApps.Rows(2)(6))
            .appSave4 = CBool(_dtApps.Rows(3)(6))
            .appSave5 = CBool(_dtApps.Rows(4)(6))
            .appSave6 = CBool(_dtApps.Rows(5)(6))
            .appSave7 = CBool(_dtApps.Rows(6)(6))
            .appSave8 = CBool(_dtApps.Rows(7)(6))
            .appSave9 = CBool(_dtApps.Rows(8)(6))
            .appSave10 = CBool(_dtApps.Rows(9)(6))

            'appUpdate=true for appMust=true
            If .appMust1 = True Then
                ' The must flag wins over the grid: a row saved with must checked and update or
                ' visible unchecked is stored with both True, while the grid keeps showing the
                ' unchecked boxes until Init_Controls reloads.
                .appUpdate1 = True
                .appVisible1 = True
            End If

            If .appMust2 = True Then
                .appUpdate2 = True
                .appVisible2 = True
            End If

            If .appMust3 = True Then
                .appUpdate3 = True
                .appVisible3 = True
            End If

            If .appMust4 = True Then
                .appUpdate4 = True
                .appVisible4 = True
            End If

            If .appMust5 = True Then
                .appUpdate5 = True
                .appVisible5 = True
            End If

            If .appMust6 = True Then
                .appUpdate6 = True
                .appVisible6 = True
            End If

            If .appMust7 = True Then
                .appUpdate7 = True
                .appVisible7 = True
            End If

            If .appMust8 = True Then
                .appUpdate8 = True
                .appVisible8 = True
            End If

            If .appMust9 = True Then
                .appUpdate9 = True
                .appVisible9 = True
            End If

            If .appMust10 = True Then
                .appUpdate10 = True
                .appVisible10 = True
            End If

            ' The two checkboxes are saved together with the grid values in the same pass.
            .appHID = chkHID.Checked
            .appWindowsActive = chkWindowActive.Checked

            ' Column c belongs to the field whose index fill_Pos stored in the column, so a field
            ' string that is empty or has no "|" (and so has no column) shifts no other column.
            For c As Integer = 1 To _dtColumns.Columns.Count - 1
                ' The loop starts at 1 to skip the label column; f is the profile field index, not
                ' the grid column index.
                Dim f As Integer = CInt(_dtColumns.Columns(c).ExtendedProperties("field"))
                ' IIf yields 1 or 0, stored in the string col_value as "1" or "0", the form
                ' set_FieldProperty receives.
                col_value = IIf(CBool(_dtColumns.Rows(0)(c)), 1, 0)

                ' Only the visible part of the field string is replaced; for example, a checked
                ' cell in row 0 of the column tagged 4 sets the visible part of
                ' FieldPropertyString(4) to "1".
                .FieldPropertyString(f) = RalmetecV8.Allg.set_FieldProperty(.FieldPropertyString(f), FeldProperty.Visible, col_value)
            Next

            ' Same pass for row 1, writing the enabled part of each field string.
            For c As Integer = 1 To _dtColumns.Columns.Count - 1
                Dim f As Integer = CInt(_dtColumns.Columns(c).ExtendedProperties("field"))
                col_value = IIf(CBool(_dtColumns.Rows(1)(c)), 1, 0)

                .FieldPropertyString(f) = RalmetecV8.Allg.set_FieldProperty(.FieldPropertyString(f), FeldProperty.Enabled, col_value)
            Next

        End With

    End Sub


    ''' <summary>
    ''' The only place changes are saved; edits reach profile when the control is validated as focus
    ''' leaves it.
    ''' </summary>
    Private Sub uc_DE_HID_Validated(sender As Object, e As System.EventArgs) Handles Me.Validated
        write_changes()
    End Sub


    Private Sub cmdVar_Click(sender As Object, e As EventArgs) Handles cmdVar.Click
        Insert_Var()
    End Sub


    Private Sub Insert_Var()
        ' The target is the row holding the current cell, the same cell whose click made the
        ' button visible.
        Dim i = grdApp.CurrentRow.Index
        Dim col As String

        ' Column 2 is the value column of the variable row.
        col = grdApp.Item(2, i).Value.ToString


        Dim dlg As New frmVariables
        dlg.iSection = "FIELDS" 'Wo wird die Dialogbox aufgerufen, damit die Variablen überprüft werden kann
        dlg.ShowDialog()


        If dlg.iOkPressed = True Then
            ' The variable text is appended at the end of the existing value, not at a caret
            ' position; for example, a value "abc" ends as "abc" followed by the picked item.
            col = col + dlg.iItem
            ' Writing the grid cell updates the bound _dtApps row, so write_changes saves it at
            ' the next validation.
            grdApp.Item(2, i).Value = col
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds _dtApps from the profile's ten variable sets and binds it to grdApp.
    ''' </summary>
    Private Sub fill_App()
        Dim nrow As DataRow

        If _dtApps IsNot Nothing Then
            ' The old table is released before a fresh one is built on each call.
            _dtApps.Dispose()
        End If

        _dtApps = New DataTable("Columns")

        Dim col0 As New DataColumn
        col0.DataType = GetType(String)
        ' Column 0 has a fixed name and the rest use translated headers, which is why rows are
        ' later read by column position.
        col0.ColumnName = "Variable"
        _dtApps.Columns.Add(col0)


        Dim col As New DataColumn
        col.DataType = GetType(String)
        col.ColumnName = translate.GetString("uc_DE_HID6") 'Field information
        _dtApps.Columns.Add(col)

        Dim col2 As New DataColumn
        col2.DataType = GetType(String)
        col2.ColumnName = translate.GetString("uc_DE_HID7") 'Value
        _dtApps.Columns.Add(col2)

        Dim col3 As New DataColumn
        col3.DataType = GetType(String)
        col3.ColumnName = translate.GetString("uc_DE_HID8")
        ' The type set last counts, so this column is Boolean and the grid shows it as checkboxes.
        col3.DataType = GetType(  _
       System.Boolean)
        _dtApps.Columns.Add(col3)

        Dim col4 As New DataColumn
        col4.DataType = GetType(String)
        col4.ColumnName = translate.GetString("uc_DE_HID9")
        col4.DataType = GetType(  _
       System.Boolean)
        _dtApps.Columns.Add(col4)

        Dim col5 As New DataColumn
        col5.DataType = GetType(String)
        col5.ColumnName = translate.GetString("uc_DE_HID10")
        col5.DataType = GetType(  _
       System.Boolean)
        _dtApps.Columns.Add(col5)

        Dim col6 As New DataColumn
        col6.DataType = GetType(String)
        col6.ColumnName = translate.GetString("uc_DE_HID11")
        col6.DataType = GetType(  _
       System.Boolean)
        _dtApps.Columns.Add(col6)

        With profile

            '==================================================================================
            'Rows
            nrow = _dtApps.NewRow()
            ' Row labels show the variable names used for each row; the grid keeps this column
            ' read-only.
            nrow(0) = " [app.variable1] "
            nrow(1) = .appVar1_Desc
            nrow(2) = .appVar1_Value
            nrow(3) = .appVisible1
            nrow(4) = .appUpdate1
            nrow(5) = .appMust1
            nrow(6) = .appSave1
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable2] "
            nrow(1) = .appVar2_Desc
            nrow(2) = .appVar2_Value
            nrow(3) = .appVisible2
            nrow(4) = .appUpdate2
            nrow(5) = .appMust2
            nrow(6) = .appSave2
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable3]"
            nrow(1) = .appVar3_Desc
            nrow(2) = .appVar3_Value
            nrow(3) = .appVisible3
            nrow(4) = .appUpdate3
            nrow(5) = .appMust3
            nrow(6) = .appSave3
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable4] "
            nrow(1) = .appVar4_Desc
            nrow(2) = .appVar4_Value
            nrow(3) = .appVisible4
            nrow(4) = .appUpdate4
            nrow(5) = .appMust4
            nrow(6) = .appSave4
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable5] "
            nrow(1) = .appVar5_Desc
            nrow(2) = .appVar5_Value
            nrow(3) = .appVisible5
            nrow(4) = .appUpdate5
            nrow(5) = .appMust5
            nrow(6) = .appSave5
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable6] "
            nrow(1) = .appVar6_Desc
            nrow(2) = .appVar6_Value
            nrow(3) = .appVisible6
            nrow(4) = .appUpdate6
            nrow(5) = .appMust6
            nrow(6) = .appSave6
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable7] "
            nrow(1) = .appVar7_Desc
            nrow(2) = .appVar7_Value
            nrow(3) = .appVisible7
            nrow(4) = .appUpdate7
            nrow(5) = .appMust7
            nrow(6) = .appSave7
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable8] "
            nrow(1) = .appVar8_Desc
            nrow(2) = .appVar8_Value
            nrow(3) = .appVisible8
            nrow(4) = .appUpdate8
            nrow(5) = .appMust8
            nrow(6) = .appSave8
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable9] "
            nrow(1) = .appVar9_Desc
            nrow(2) = .appVar9_Value
            nrow(3) = .appVisible9
            nrow(4) = .appUpdate9
            nrow(5) = .appMust9
            nrow(6) = .appSave9
            _dtApps.Rows.Add(nrow)

            nrow = _dtApps.NewRow()
            nrow(0) = " [app.variable10] "
            nrow(1) = .appVar10_Desc
            nrow(2) = .appVar10_Value
            nrow(3) = .appVisible10
            nrow(4) = .appUpdate10
            nrow(5) = .appMust10
            nrow(6) = .appSave10
            _dtApps.Rows.Add(nrow)

        End With

        ' The grid returned by the helper replaces grdApp, so the styling below applies to that
        ' returned grid.
        grdApp = Design.fill_gridView(grdApp, _dtApps, 0)

        ' The label column is read-only and grey, with the same grey when selected.
        With grdApp.Columns(0)

            .ReadOnly = True
            .DefaultCellStyle.BackColor = Color.Gainsboro
            .DefaultCellStyle.SelectionBackColor = Color.Gainsboro

        End With
        grdApp.RowHeadersVisible = False
        grdApp.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        grdApp.EnableHeadersVisualStyles = False

        With grdApp.DefaultCellStyle
            .BackColor = Color.White
            .ForeColor = Color.Black
            ' Selection colours equal the normal colours, so selected cells do not stand out.
            .SelectionBackColor = Color.White
            .SelectionForeColor = Color.Black
            .Font = New Font(.Font, FontStyle.Regular)
        End With

        With grdApp.ColumnHeadersDefaultCellStyle
            .BackColor = Color.OrangeRed
            .ForeColor = Color.White
            .Font = New Font(.Font, FontStyle.Bold)
        End With


    End Sub

    ''' <summary>
    ''' Rebuilds _dtColumns from the profile's field strings and binds it to grd, one Boolean column
    ''' per field.
    ''' </summary>
    Private Sub fill_Pos()


        ' The old table is released before a fresh one is built.
        If _dtColumns IsNot Nothing Then
            _dtColumns.Dispose()
        End If

        _dtColumns = New DataTable("Columns")

        Dim nrow As DataRow

        Dim col0 As New DataColumn
        col0.DataType = GetType(String)
        col0.ColumnName = translate.GetString("uc_DE_HID3") 'Field information
        _dtColumns.Columns.Add(col0)

        With profile

            Dim vals() As String

            ' A field gets a column only if its string is non-empty and splits on "|" into at
            ' least two parts; the second part becomes the column name, so field names must
            ' differ, because a DataTable rejects a second column with the same name.
            For i = 0 To .FieldCount - 1

                Dim val = .FieldPropertyString(i)

                If val <> "" Then
                    vals = val.Split("|"c)

                    If vals.Length > 1 Then
                        Dim col As New DataColumn
                        col.DataType = GetType(  _
                        System.Boolean)
                        col.ColumnName = vals(1) 'feldname
                        ' The field index is stored on the column so write_changes can map a
                        ' column back to its field even when empty fields were skipped.
                        col.ExtendedProperties("field") = i
                        _dtColumns.Columns.Add(col)
                    End If
                End If
            Next

            'Übergabe der Felder

            nrow = _dtColumns.NewRow()
            ' Each field's visible flag is read from part 17 of its string and written into the
            ' column named by part 1.
            nrow(0) = translate.GetString("uc_DE_HID4") 'capture
            For i = 0 To .FieldCount - 1

                Dim val = .FieldPropertyString(i)

                If val <> "" Then

                    vals = val.Split("|"c)

                    ' The same filter as the column-building loop applies, so the column looked up
                    ' by name always exists here.
                    If vals.Length > 1 Then
                        ' Visible
                        nrow(vals(1)) = CBool(vals(17))
                    End If
                End If
            Next
            _dtColumns.Rows.Add(nrow)

            nrow = _dtColumns.NewRow()
            ' Second row, filled the same way from part 16 of each field string.
            nrow(0) = translate.GetString("uc_DE_HID5") 'The state of enabled
            For i = 0 To .FieldCount - 1
                Dim val = .FieldPropertyString(i)
                If val <> "" Then

                    vals = val.Split("|"c)

                    If vals.Length > 1 Then
                        nrow(vals(1)) = CBool(vals(16))
                    End If
                End If
            Next
            _dtColumns.Rows.Add(nrow)

        End With

        ' The grid returned by the helper replaces grd, and then gets the same styling as grdApp.
        grd = Design.fill_gridView(grd, _dtColumns, 0)

        With grd.Columns(0)

            .ReadOnly = True
            .DefaultCellStyle.BackColor = Color.Gainsboro
            .DefaultCellStyle.SelectionBackColor = Color.Gainsboro

        End With
        grd.RowHeadersVisible = False
        grd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        grd.EnableHeadersVisualStyles = False

        With grd.DefaultCellStyle
            .BackColor = Color.White
            .ForeColor = Color.Black
            .SelectionBackColor = Color.White
            .SelectionForeColor = Color.Black
            .Font = New Font(.Font, FontStyle.Regular)
        End With

        With grd.ColumnHeadersDefaultCellStyle
            .BackColor = Color.OrangeRed
            .ForeColor = Color.White
            .Font = New Font(.Font, FontStyle.Bold)
        End With

    End Sub

    ''' <summary>
    ''' Toggling the checkbox only changes the header colours of the field grid; it does not enable
    ''' or disable the grid.
    ''' </summary>
    Private Sub chkHID_CheckedChanged(sender As Object, e As EventArgs) Handles chkHID.CheckedChanged
        If chkHID.Checked = True Then
            With grd.ColumnHeadersDefaultCellStyle
                .BackColor = Color.OrangeRed
                .ForeColor = Color.White
            End With
        Else
            With grd.ColumnHeadersDefaultCellStyle
                .BackColor = Color.Silver
                .ForeColor = Color.Black
            End With
        End If

    End Sub

    ''' <summary>
    ''' The variable button is shown only while the clicked cell is in the value column, the column
    ''' Insert_Var appends to.
    ''' </summary>
    Private Sub grdApp_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdApp.CellClick
        'Variable
        If grdApp.CurrentCell.ColumnIndex = 2 Then
            cmdVar.Visible = True
        Else
            cmdVar.Visible = False
        End If
    End Sub

End Class
