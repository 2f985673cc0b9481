' Shared Windows Forms helpers for presenting data. They build list view headers from a
' pipe-separated string, fill a list view from a DataTable with an image per row, and bind a
' DataTable to a grid. They also recursively switch controls to the system flat style, offer a
' combo box item that keeps an ID behind its displayed name, and set a picture box image from a
' worker thread. The loggers and exception manager are created once when the type is first used.
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports IWR_ALLG_WIN
Imports Logging
Imports ErrorHandler2

Namespace RalmetecV8
Public Class Design

  Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance()
  Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(Design))
  Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(Design))
  Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()

  ''' <summary>
  ''' Existing items and columns are removed, then one column is added per "|"-separated part:
  ''' "A|B|C" gives three columns. An empty sHead still yields one column with an empty header.
  ''' </summary>
  Public Shared Function create_listview(ByVal lv As ListView, sHead As String) As ListView

    lv.Clear()
    Dim sCol() As String = sHead.Split("|")
    For i As Integer = 0 To sCol.Length - 1
      lv.Columns.Add(sCol(i))
    Next
    lv.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    Return lv

  End Function

  ''' <summary>
  ''' With withStatusCol, the last DataTable column is not shown, and each row's image index is that
  ''' column's value converted with CInt. For four columns, 0 to 2 are displayed and column 3 picks
  ''' the image. Headers come from the table only when the list view has no columns, so with
  ''' blnReset False the existing headers are kept. The control is hidden and its layout suspended
  ''' while it fills.
  ''' </summary>
  Public Shared Function FillListview(ByVal lv As ListView, ByVal dt As DataTable, ByVal iImageIndex As Integer, blnReset As Boolean, withStatusCol As Boolean) As ListView

    Dim item As ListViewItem = Nothing
    Dim col() As Boolean
    If blnReset Then lv.Clear()
    ' A Nothing table gives -1, so col becomes an empty array and no loop runs.
    Dim iColCount As Integer = If(dt Is Nothing, 0, dt.Columns.Count) - 1
    ReDim col(iColCount)
    If withStatusCol Then
      iColCount -= 1
    End If
    lv.Visible = False
    lv.SuspendLayout()
    If Not dt Is Nothing Then
      If lv.Columns.Count = 0 Then
        For i As Integer = 0 To iColCount
          Dim ch As New ColumnHeader
          ch.Text = dt.Columns(i).ColumnName
          ch.TextAlign = HorizontalAlignment.Left
          lv.Columns.Add(ch)
        Next
      End If

      If dt.Rows.Count > 0 Then

        For i As Integer = 0 To dt.Rows.Count - 1
          item = Nothing
          For ii As Integer = 0 To iColCount
            If item Is Nothing Then
              If withStatusCol Then
                iImageIndex = CInt(dt.Rows(i).Item(dt.Columns.Count - 1))
              End If
              item = New ListViewItem(dt.Rows(i).Item(ii).ToString, iImageIndex)
            Else
              item.SubItems.Add(dt.Rows(i).Item(ii).ToString)
            End If
            ' For string cells this records whether the header is longer than the text. Later rows
            ' overwrite earlier ones, so the last row decides whether the column is sized by
            ' header or by content.
            If dt.Rows(i).Item(ii).GetType().Name = GetType(String).Name Then
              If lv.Columns(ii).Text.length > dt.Rows(i).Item(ii).Length Then
                col(ii) = True
              Else
                col(ii) = False
              End If
            End If
          Next
          If item IsNot Nothing Then
            lv.Items.Add(item)
          End If
        Next

        For i As Integer = 0 To iColCount
          If col(i) Then
            lv.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
          Else
            lv.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.ColumnContent)
          End If
        Next

      End If
    End If
    lv.ResumeLayout()
    lv.Visible = True
    Return lv
  End Function

  ''' <summary>
  ''' Binds dt only when it has rows. A Nothing or empty table leaves the grid's previous DataSource
  ''' in place.
  ''' </summary>
  Public Shared Function fill_gridView(ByVal gv As DataGridView, ByVal dt As DataTable, ByVal iImageIndex As Integer) As DataGridView

    Dim col As Object = Nothing
    Dim typName As String
    gv.Visible = False
    gv.SuspendLayout()
    With gv
      If Not dt Is Nothing Then
        If dt.Rows.Count > 0 Then
          If dt.Columns.Count = 0 Then
            For i As Integer = 0 To dt.Columns.Count - 1
              typName = dt.Columns(i).GetType().Name
              If typName = GetType(String).Name Then
                col = New DataGridViewTextBoxColumn
                col.valuetype = GetType(String)
              ElseIf typName = GetType(Boolean).Name Then
                col = New DataGridViewCheckBoxColumn
                col.valuetype = GetType(Boolean)
              End If
              col.datapropertyname = dt.Columns(i).ColumnName
              .Columns.Add(col)
            Next
          End If
          .DataSource = dt

        End If
      End If
    End With
    gv.ResumeLayout()
    gv.Visible = True
    Return gv

  End Function

  ''' <summary>
  ''' Reflection lets this reach any control type that has a FlatStyle property. Controls without
  ''' one are skipped, and child containers are walked recursively.
  ''' </summary>
  Public Shared Sub SetSystemStyle(ByVal ctrl As Control)
      For Each c As Control In ctrl.Controls

          Dim informationen As System.Reflection.PropertyInfo

          informationen = c.GetType.GetProperty("FlatStyle")

          If Not informationen Is Nothing Then informationen.SetValue(c, Windows.Forms.FlatStyle.System, Nothing)

          If c.Controls.Count > 0 Then
              SetSystemStyle(c)
          End If
    Next

  End Sub

  ''' <summary>
  ''' ToString returns Name, so a ComboBox shows the name while the selected item still carries its
  ''' ID.
  ''' </summary>
  Class cComboBox
    Private mID As String
    Private mName As String

    Public Sub New(ID As String, Name As String)
      mID = ID
      mName = Name
    End Sub

    Public ReadOnly Property ID As String
      Get
        Return mID
      End Get
    End Property

    Public ReadOnly Property Name As String
      Get
        Return mName
      End Get
    End Property

    Public Overrides Function ToString() As String
      Return mName
    End Function
  End Class

#Region "Animation"

  Class Animation

    Private AniPictureBox As PictureBox
    Private AniImage As Bitmap

    Private Sub Ani_Starten()
      ' If called off the UI thread, the call is marshalled back through Invoke so the Image is
      ' only set on the thread that owns the picture box.
      If PBoxProperty.InvokeRequired Then
        PBoxProperty.Invoke(New MethodInvoker(AddressOf Ani_Starten))
      Else
        PBoxProperty.Image = ImageProperty
      End If
    End Sub

    Private Property PBoxProperty As PictureBox
      Get
        Return AniPictureBox
      End Get
      Set(ByVal value As PictureBox)
        AniPictureBox = value
      End Set
    End Property


    Private Property ImageProperty As Bitmap
      Get
        Return AniImage
      End Get
      Set(ByVal value As Bitmap)
        AniImage = value
      End Set
    End Property

    ''' <summary>
    ''' Works on a fresh Animation instance that holds the box and image, and starts a thread
    ''' running Ani_Starten, which then hands the assignment to the UI thread.
    ''' </summary>
    Public Sub aa(ByVal PBox As PictureBox, ByVal AnimationImage As Bitmap)
      Dim AniClass As New Animation
      AniClass.PBoxProperty = PBox
      AniClass.ImageProperty = AnimationImage
      Dim AniThread As New Threading.Thread(AddressOf AniClass.Ani_Starten)
      If AniThread.IsAlive = False Then
        AniThread.Start()
      Else
        AniThread.Abort()
        PBox.Image = AnimationImage
      End If
    End Sub

  End Class

#End Region

End Class
End Namespace
