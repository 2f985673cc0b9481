Imports System.Collections
Imports System.Globalization

''' <summary>
''' Modal picker of the program's own images (the Bitmap entries of My.Resources). OK or a double
''' click puts the chosen resource name into Image; Cancel leaves Image Nothing.
''' </summary>
Public Class frmImages

    Public Property Image As String

    Private Sub frmImages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim icons As New ImageList With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth32Bit}
        lvImages.LargeImageList = icons
        Dim names As New List(Of String)
        Dim images As New Dictionary(Of String, Bitmap)
        For Each entry As DictionaryEntry In My.Resources.ResourceManager.GetResourceSet(CultureInfo.CurrentUICulture, True, True)
            If TypeOf entry.Value Is Bitmap Then
                names.Add(CStr(entry.Key))
                images(CStr(entry.Key)) = CType(entry.Value, Bitmap)
            End If
        Next
        names.Sort(StringComparer.OrdinalIgnoreCase)
        For Each name As String In names
            icons.Images.Add(name, images(name))
            lvImages.Items.Add(name, name, name)
        Next
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click, lvImages.DoubleClick
        If lvImages.SelectedItems.Count = 0 Then Return
        Image = lvImages.SelectedItems(0).Name
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
