' Shared WinForms display helpers: they build ListView columns from a pipe-separated header
' string, fill a ListView or DataGridView from a DataTable, change the icon on the last rows of a
' ListView, and push FlatStyle.System through a control tree. Each fill method hides the control
' and suspends its layout while filling, then restores both and returns the same control it was
' given. Two nested types support the forms: a combo-box entry that pairs an ID with a display
' name, and an Animation helper that puts an image into a PictureBox from a worker thread.
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient


Namespace RalmetecV5
	Public Class Design
        Private Shared logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance()
        Private Shared logger As Logging.ILogAbstract = logmanager.getLogger(GetType(Design))
        Private Shared errorLogger As Logging.ILogAbstract = logmanager.getErrorLogger(GetType(Design))
        Private Shared exManager As ErrorHandler2.HandledExceptionManager = ErrorHandler2.HandlerManager.getHandledExceptionManager()


		Public Shared Function create_listview(ByVal lv As ListView, ByVal sHead As String) As ListView

			lv.Clear()

			Dim sText As String()

			' Each "|"-separated piece becomes one column, so "Nr|Name|Ort" gives three columns.
			' An empty string still gives one column with an empty header.
			sText = sHead.Split("|")

            For i As Integer = 0 To sText.Length - 1
                lv.Columns.Add(sText(i))
            Next


			' The list was just cleared and has no rows, so the columns can only be sized to their
			' header text.
			lv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

			Return lv

		End Function


		''' <summary>
		''' With blnReset False, existing columns and items stay and the table's rows are appended.
		''' New columns are built only when the list has none, so any existing columns are used as
		''' they are.
		''' </summary>
		Public Shared Function fill_listview(ByVal lv As ListView, ByVal dt As DataTable, ByVal iImageIndex As Integer, ByVal blnReset As Boolean) As ListView

            If blnReset Then
                lv.Clear()
            End If


            ' Holds one flag per table column. For a Nothing table the array is empty (upper bound
            ' -1).
            Dim bResize As Boolean() = New Boolean(If(dt Is Nothing, 0, dt.Columns.Count) - 1) {}

			lv.Visible = False
			lv.SuspendLayout()


            ' A Nothing or empty table adds nothing, but the list is still shown and its layout
            ' resumed below.
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                If lv.Columns.Count = 0 Then

                    For i As Integer = 0 To dt.Columns.Count - 1
                        Dim colhd As ColumnHeader = New ColumnHeader()
                        colhd.Text = dt.Columns(i).ColumnName
                        colhd.TextAlign = HorizontalAlignment.Left
                        lv.Columns.Add(colhd)
                    Next

                End If

                For r As Integer = 0 To dt.Rows.Count - 1

                    Dim lvit As ListViewItem = Nothing
                    For i As Integer = 0 To dt.Columns.Count - 1
                        If lvit Is Nothing Then
                            ' The first cell becomes the item text and carries the image; later
                            ' cells become subitems. A DBNull cell shows as an empty string.
                            lvit = New ListViewItem(dt.Rows(r)(i).ToString, iImageIndex)
                        Else
                            lvit.SubItems.Add(dt.Rows(r)(i).ToString)
                        End If


                        ' Only String cells set the flag, and each row overwrites it, so the last
                        ' row decides. With header "Name" (4 chars), a last value "Al" (2) gives
                        ' True (size to header), while "Alexander" (9) gives False (size to
                        ' content).
                        If dt.Rows(r)(i).GetType().Name = GetType(String).Name Then
                            If lv.Columns(i).Text.Length > dt.Rows(r)(i).Length Then
                                bResize(i) = True
                            Else
                                bResize(i) = False
                            End If
                        End If


                    Next


                    If Not lvit Is Nothing Then
                        lv.Items.Add(lvit)
                    End If

                Next


                ' Columns whose flag was never set, such as non-string ones, stay False and are
                ' sized to their content.
                For i As Integer = 0 To dt.Columns.Count - 1
                    If bResize(i) Then
                        lv.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
                    Else
                        lv.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.ColumnContent)
                    End If
                Next

                ' Zelleninhalt kann größer sein als Spaltenkopf



            End If

			lv.ResumeLayout()
			lv.Visible = True

			Return lv

		End Function


		''' <summary>
		''' Columns are created only when the grid has none: String maps to a text column, Boolean
		''' to a checkbox column, and any other type to a text column of that type. DataPropertyName
		''' binds each column to its table column, and then the table is set as the source.
		''' </summary>
		Public Shared Function fill_gridView(ByVal gv As DataGridView, ByVal dt As DataTable, ByVal iImageIndex As Integer) As DataGridView

			gv.Visible = False
			gv.SuspendLayout()

            With gv
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    If .Columns.Count = 0 Then

                        ' Declared as Object, so valuetype and datapropertyname are resolved at
                        ' run time for either column class.
                        Dim col As Object
                        For i As Integer = 0 To dt.Columns.Count - 1

                            Select Case dt.Columns(i).DataType.Name
                                Case GetType(String).Name
                                    col = New DataGridViewTextBoxColumn
                                    col.valuetype = GetType(String)

                                Case GetType(Boolean).Name
                                    col = New DataGridViewCheckBoxColumn
                                    col.valuetype = GetType(Boolean)

                                Case Else
                                    col = New DataGridViewTextBoxColumn
                                    col.valuetype = dt.Columns(i).DataType
                            End Select
                            col.datapropertyname = dt.Columns(i).ColumnName
                            .Columns.Add(col)
                        Next

                    End If
                    .DataSource = dt
                 
                End If

            End With

            gv.ResumeLayout()
            gv.Visible = True

            Return gv
        End Function


		''' <summary>
		''' ToString returns the name, so a ComboBox shows the name while the ID travels with the
		''' selected item.
		''' </summary>
		Public Class cComboBox

			Public Sub New(ByVal ID As String, _
					ByVal [Name] As String)
				mID = ID
				mName = [Name]
			End Sub

			Public ReadOnly Property ID() As String
				Get
					Return mID
				End Get
			End Property
			Private mID As String


			Public ReadOnly Property Name() As String
				Get
					Return mName
				End Get
			End Property
			Private mName As String


			Public Overrides Function ToString() As String
				Return mName
			End Function

		End Class


		Public Class Animation

			Private AniPictureBox As PictureBox
			Private AniImage As Bitmap


			''' <summary>
			''' When called from a non-UI thread, it queues itself on the PictureBox's thread with
			''' BeginInvoke, and the image is then set there.
			''' </summary>
			Private Sub Ani_Starten()
				If PBoxProperty.InvokeRequired Then
					PBoxProperty.BeginInvoke(New MethodInvoker(AddressOf Ani_Starten))
				Else
					PBoxProperty.Image = ImageProperty
				End If

			End Sub
			Private Property PBoxProperty() As PictureBox
				Get
					Return AniPictureBox
				End Get
				Set(ByVal value As PictureBox)
					AniPictureBox = value
				End Set
			End Property
			Private Property ImageProperty() As Bitmap
				Get
					Return AniImage
				End Get
				Set(ByVal value As Bitmap)
					AniImage = value
				End Set
			End Property

			''' <summary>
			''' Creates a separate Animation holding the box and image, then starts a new thread on
			''' Ani_Starten. The image is still assigned on the UI thread.
			''' </summary>
			Public Sub n(ByVal PBox As PictureBox, ByVal AnimationImage As Bitmap)

				Dim Animation As New Animation()
				Animation.PBoxProperty = PBox
				Animation.ImageProperty = AnimationImage

				Dim Aniprocess As New Threading.Thread(AddressOf Animation.Ani_Starten)

				If Not Aniprocess.IsAlive Then
					Aniprocess.Start()
				Else
					Aniprocess.Abort()
					PBox.Image = AnimationImage
				End If
			End Sub



		End Class


		Public Shared Function change_ListviewIcon(ByVal lv As ListView, ByVal iAnzahlZeilen As Integer, ByVal iImageIndex As Integer) As ListView


			' For example, 10 items and iAnzahlZeilen 3 give iLv 7, so items 7 to 9 get the new
			' image. A value of 0 or less changes nothing, and a value above the count changes
			' every item.
			Dim iLv As Integer = lv.Items.Count - iAnzahlZeilen

			If (lv.Items.Count - 1) >= iLv Then
				Dim lvItem As ListViewItem
				For Each lvItem In lv.Items

                    If lvItem.Index >= iLv Then lvItem.ImageIndex = iImageIndex

				Next
			End If


			Return lv

		End Function


        ''' <summary>
        ''' Every descendant with a public FlatStyle property, found by reflection, is set to
        ''' System, depth-first. The control passed in is not changed itself.
        ''' </summary>
        Public Shared Sub SetSystemStyle(ByVal ctrl As Control)
            For Each childCtrl As Control In ctrl.Controls
                Dim fsProperty As System.Reflection.PropertyInfo = childCtrl.GetType().GetProperty("FlatStyle")
                If Not fsProperty Is Nothing Then _
                    fsProperty.SetValue(childCtrl, FlatStyle.System, Nothing)
                If childCtrl.Controls.Count > 0 Then SetSystemStyle(childCtrl)
            Next
        End Sub


	End Class

End Namespace
