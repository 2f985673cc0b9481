' A user control that edits the view settings of the shared profile object: standard or extended
' skin, visibility and captions of seven action buttons, three profile buttons and a scanner
' button, a button size, and an image for each action button. The constructor fills three combo
' boxes with the .ini profile names found in the profile folder. Init_Controls copies the profile
' into the controls, and write_changes copies them back when the control is validated or an action
' image is picked. Each picture box keeps its image's resource name in Tag, and getImage turns
' that name into a bitmap.
Imports combit.ListLabel23
Imports combit.ListLabel23.UserInterface
Imports System.Drawing
Imports System.IO
Imports System.Web.HttpUtility

Imports System.IO.Compression
Imports Ionic.Zip
Imports System.Drawing.Imaging
Imports Logging

Public Class uc_EB_Skin
    Implements IConfigForm

    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger([GetType]())

#Region "Properties"
    ''' <summary>
    ''' Maps the interface's view flag straight onto the control's Visible property, so the host
    ''' shows or hides this page through IConfigForm.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Visible
        End Get
        Set(value As Boolean)
            Visible = value
        End Set
    End Property
#End Region

#Region "New"
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init_UC()
    End Sub

    Private Sub init_UC()
        init_Form()
    End Sub


    Private Sub init_Form()
        load_ProfileCombo()
    End Sub
#End Region

    ''' <summary>
    ''' Loads every profile setting into its control. Any viewSkin other than "std", including an
    ''' empty value, selects the extended skin.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            If .viewSkin = "std" Then
                rbSkin1.Checked = True
            Else
                rbSkin2.Checked = True
            End If
            chkAction.Checked = .viewExAction
            chkAct1.Checked = .viewExAction1
            chkAct2.Checked = .viewExAction2
            chkAct3.Checked = .viewExAction3
            chkAct4.Checked = .viewExAction4
            chkAct5.Checked = .viewExAction5
            chkAct6.Checked = .viewExAction6
            chkAct7.Checked = .viewExAction7
            chkActSingleDestinations.Checked = .viewExActionShowAllDestinations
            chkGo1.Checked = .viewGoRead
            chkGo2.Checked = .viewGoSave
            chkGo3.Checked = .viewGoDel
            chkPro.Checked = .viewExProfil
            chkPro1.Checked = .viewExProfil1
            chkPro2.Checked = .viewExProfil2
            chkPro3.Checked = .viewExProfil3
            chkScanner.Checked = .viewExDevice
            txtAction.Text = .viewExActionText
            txtAct1.Text = .viewExAction1Text
            txtAct2.Text = .viewExAction2Text
            txtAct3.Text = .viewExAction3Text
            txtAct4.Text = .viewExAction4Text
            txtAct5.Text = .viewExAction5Text
            txtAct6.Text = .viewExAction6Text
            txtAct7.Text = .viewExAction7Text
            txtPro.Text = .viewExProfilText
            txtPro1.Text = .viewExProfil1Text
            txtPro2.Text = .viewExProfil2Text
            txtPro3.Text = .viewExProfil3Text
            cboProf1.Text = .viewExProfil1File
            cboProf2.Text = .viewExProfil2File
            cboProf3.Text = .viewExProfil3File
            txtScanner.Text = .viewExDeviceText
            ' TrackBar throws ArgumentOutOfRangeException if the stored size lies outside its
            ' Minimum..Maximum range.
            SizeTrackBar1.Value = .viewExActionSize

            ' An image name is applied only when one is stored. Otherwise the picture box keeps
            ' its designer image and its Tag stays Nothing, so write_changes writes Nothing back
            ' and the round trip is stable.
            If .viewExAction1Image IsNot Nothing Then
                ActPic1.Tag = .viewExAction1Image
                ActPic1.Image = getImage(.viewExAction1Image, ActPic1.Image)
            End If
            If .viewExAction2Image IsNot Nothing Then
                ActPic2.Tag = .viewExAction2Image
                ActPic2.Image = getImage(.viewExAction2Image, ActPic2.Image)
            End If
            If .viewExAction3Image IsNot Nothing Then
                ActPic3.Tag = .viewExAction3Image
                ActPic3.Image = getImage(.viewExAction3Image, ActPic3.Image)
            End If
            If .viewExAction4Image IsNot Nothing Then
                ActPic4.Tag = .viewExAction4Image
                ActPic4.Image = getImage(.viewExAction4Image, ActPic4.Image)
            End If
            If .viewExAction5Image IsNot Nothing Then
                ActPic5.Tag = .viewExAction5Image
                ActPic5.Image = getImage(.viewExAction5Image, ActPic5.Image)
            End If
            If .viewExAction6Image IsNot Nothing Then
                ActPic6.Tag = .viewExAction6Image
                ActPic6.Image = getImage(.viewExAction6Image, ActPic6.Image)
            End If
            If .viewExAction7Image IsNot Nothing Then
                ActPic7.Tag = .viewExAction7Image
                ActPic7.Image = getImage(.viewExAction7Image, ActPic7.Image)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Mirror of Init_Controls. Whatever is not rbSkin1 is saved as "ext", so the pair of values
    ''' read and written stays the same.
    ''' </summary>
    Private Sub write_changes()
        With profile
            If rbSkin1.Checked Then
                .viewSkin = "std"
            Else
                .viewSkin = "ext"
            End If
            .viewExAction = chkAction.Checked
            .viewExAction1 = chkAct1.Checked
            .viewExAction2 = chkAct2.Checked
            .viewExAction3 = chkAct3.Checked
            .viewExAction4 = chkAct4.Checked
            .viewExAction5 = chkAct5.Checked
            .viewExAction6 = chkAct6.Checked
            .viewExAction7 = chkAct7.Checked
            .viewExActionShowAllDestinations = chkActSingleDestinations.Checked
            .viewGoRead = chkGo1.Checked
            .viewGoSave = chkGo2.Checked
            .viewGoDel = chkGo3.Checked
            .viewExProfil = chkPro.Checked
            .viewExProfil1 = chkPro1.Checked
            .viewExProfil2 = chkPro2.Checked
            .viewExProfil3 = chkPro3.Checked
            .viewExDevice = chkScanner.Checked
            .viewExActionText = txtAction.Text
            .viewExAction1Text = txtAct1.Text
            .viewExAction2Text = txtAct2.Text
            .viewExAction3Text = txtAct3.Text
            .viewExAction4Text = txtAct4.Text
            .viewExAction5Text = txtAct5.Text
            .viewExAction6Text = txtAct6.Text
            .viewExAction7Text = txtAct7.Text
            .viewExProfilText = txtPro.Text
            .viewExProfil1Text = txtPro1.Text
            .viewExProfil2Text = txtPro2.Text
            .viewExProfil3Text = txtPro3.Text
            .viewExProfil1File = cboProf1.Text
            .viewExProfil2File = cboProf2.Text
            .viewExProfil3File = cboProf3.Text
            .viewExDeviceText = txtScanner.Text
            ' soDelScans is kept equal to the delete option, so both profile fields change
            ' together from the one checkbox.
            .soDelScans = .viewGoDel
            .viewExActionSize = SizeTrackBar1.Value
            ' Tag holds the resource name chosen in the picker, not the bitmap, so only names are
            ' stored in the profile.
            .viewExAction1Image = ActPic1.Tag
            .viewExAction2Image = ActPic2.Tag
            .viewExAction3Image = ActPic3.Tag
            .viewExAction4Image = ActPic4.Tag
            .viewExAction5Image = ActPic5.Tag
            .viewExAction6Image = ActPic6.Tag
            .viewExAction7Image = ActPic7.Tag
        End With
    End Sub

#Region "Events"
    ''' <summary>
    ''' Validated fires once focus leaves the control and validation succeeds. This is the normal
    ''' point where edits reach the profile.
    ''' </summary>
    Private Sub uc_EB_Skin_Validated(sender As Object, e As EventArgs) Handles MyBase.Validated
        write_changes()
    End Sub

    ''' <summary>
    ''' Shared by both radio buttons. The extended settings group is shown only while the extended
    ''' skin is selected, and it follows Init_Controls as well as user clicks.
    ''' </summary>
    Private Sub rbSkin_CheckedChanged(sender As Object, e As EventArgs) Handles rbSkin1.CheckedChanged, rbSkin2.CheckedChanged
        gbExSkin.Visible = rbSkin2.Checked
    End Sub

    ''' <summary>
    ''' Copies the chosen profile name into the caption box. Any caption typed for this button is
    ''' replaced whenever the combo box is validated.
    ''' </summary>
    Private Sub cboProf1_Validated(sender As Object, e As EventArgs) Handles cboProf1.Validated
        txtPro1.Text = cboProf1.Text
    End Sub

    Private Sub cboProf2_Validated(sender As Object, e As EventArgs) Handles cboProf2.Validated
        txtPro2.Text = cboProf2.Text
    End Sub

    Private Sub cboProf3_Validated(sender As Object, e As EventArgs) Handles cboProf3.Validated
        txtPro3.Text = cboProf3.Text
    End Sub

    Private Sub chkAct_CheckedChanged(sender As Object, e As EventArgs) Handles chkAction.CheckedChanged, chkAct1.CheckedChanged, chkAct2.CheckedChanged, chkAct3.CheckedChanged, chkAct4.CheckedChanged, chkAct5.CheckedChanged, chkAct6.CheckedChanged, chkScanner.CheckedChanged, chkPro1.CheckedChanged, chkPro2.CheckedChanged, chkPro3.CheckedChanged, chkPro.CheckedChanged, chkGo1.CheckedChanged, chkGo2.CheckedChanged, chkGo3.CheckedChanged, chkAct7.CheckedChanged, chkActSingleDestinations.CheckedChanged
    End Sub


    ''' <summary>
    ''' One handler serves all seven picture boxes, so sender tells which one was clicked. Whatever
    ''' Image the modal picker reports becomes the Tag. When getImage finds no matching resource,
    ''' the box keeps its current picture.
    ''' </summary>
    Private Sub ActPic_Click(sender As Object, e As EventArgs) Handles ActPic1.Click, ActPic2.Click, ActPic3.Click, ActPic4.Click, ActPic5.Click, ActPic6.Click, ActPic7.Click
        Dim ActPic As PictureBox = CType(sender, PictureBox)
        Dim ImagePickForm As New frmImages
        ImagePickForm.ShowDialog()
        ActPic.Tag = ImagePickForm.Image
        ActPic.Image = getImage(ImagePickForm.Image, ActPic.Image)
        ' A form shown with ShowDialog is not disposed on close, so it is released here after its
        ' Image has been read.
        ImagePickForm.Dispose()
        ' Saves at once rather than waiting for Validated, so the picked image reaches the profile
        ' even if focus never leaves the control.
        write_changes()
    End Sub
#End Region

#Region "Functions"
    ''' <summary> Lädt die Profile in die Combobox der Etikettendoppelclickaktion</summary>
    Private Sub load_ProfileCombo()
        ' Each combo box gets its own list. Combo boxes bound to the same list instance share one
        ' CurrencyManager, so picking a profile in one would move the other two.
        Dim ActionDoubleClickCollection1 As New ArrayList
        Dim ActionDoubleClickCollection2 As New ArrayList
        Dim ActionDoubleClickCollection3 As New ArrayList

        Dim ActionDoubleClickCollection As New ArrayList
        Dim ExActionDestinationCollection As New ArrayList

        ' GetFiles throws DirectoryNotFoundException if the folder is missing. Nothing here
        ' catches it, so the constructor would fail.
        Dim DIR As New DirectoryInfo(ralmetec.sPathProfile)
        Dim Files() As FileInfo = DIR.GetFiles("*.ini")
        For Each file As FileInfo In Files
            ' Searches again with the exact file name as the pattern. This is true for each file
            ' just listed unless it was removed between the two calls.
            If DIR.GetFiles(file.Name).Length > 0 Then
                ' Display text and value are both the file name without its extension, e.g.
                ' "Default.ini" becomes "Default", which is also what Init_Controls sets as the
                ' combo text.
                ActionDoubleClickCollection1.Add(New RalmetecV8.Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))
                ActionDoubleClickCollection2.Add(New RalmetecV8.Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))
                ActionDoubleClickCollection3.Add(New RalmetecV8.Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))

                ActionDoubleClickCollection.Add(New RalmetecV8.Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))
                ExActionDestinationCollection.Add(New RalmetecV8.Design.cComboBox(Path.GetFileNameWithoutExtension(file.Name), Path.GetFileNameWithoutExtension(file.Name)))
            End If
        Next

        ' Binding runs in the constructor, before Init_Controls assigns the stored file names as
        ' combo text.
        cboProf1.DataSource = ActionDoubleClickCollection1
        cboProf1.DisplayMember = "Name"
        cboProf1.ValueMember = "ID"

        cboProf2.DataSource = ActionDoubleClickCollection2
        cboProf2.DisplayMember = "Name"
        cboProf2.ValueMember = "ID"

        cboProf3.DataSource = ActionDoubleClickCollection3
        cboProf3.DisplayMember = "Name"
        cboProf3.ValueMember = "ID"


    End Sub

    ''' <summary>
    ''' Looks the name up in the project resources and falls back to defaultImage when nothing
    ''' usable comes back. GetObject returns Nothing for an unknown name and throws on a Nothing
    ''' name, and a resource that is not a Bitmap fails the cast. All of these end in the fallback
    ''' because the exception is swallowed. Example: an unknown name returns the picture box's
    ''' current image unchanged.
    ''' </summary>
    Private Function getImage(Name As String, defaultImage As Bitmap) As Bitmap
        Dim myImage As Bitmap = Nothing
        Try
            myImage = CType(My.Resources.ResourceManager.GetObject(Name), Bitmap)
        Catch ex As Exception
        End Try
        If myImage Is Nothing Then
            myImage = defaultImage
        End If
        Return myImage
    End Function
#End Region

End Class
