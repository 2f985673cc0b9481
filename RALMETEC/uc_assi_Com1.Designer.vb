Partial Class uc_assi_Com1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DevicesListView As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_assi_Com1))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DevicesListView = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DevicesListView
        '
        resources.ApplyResources(Me.DevicesListView, "DevicesListView")
        Me.DevicesListView.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.DevicesListView.AutoArrange = False
        Me.DevicesListView.BackColor = System.Drawing.Color.White
        Me.DevicesListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DevicesListView.FullRowSelect = True
        Me.DevicesListView.GridLines = True
        Me.DevicesListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.DevicesListView.HideSelection = False
        Me.DevicesListView.HotTracking = True
        Me.DevicesListView.HoverSelection = True
        Me.DevicesListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {CType(resources.GetObject("DevicesListView.Items"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items1"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items2"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items3"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items4"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items5"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items6"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items7"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items8"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items9"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items10"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items11"), System.Windows.Forms.ListViewItem), CType(resources.GetObject("DevicesListView.Items12"), System.Windows.Forms.ListViewItem)})
        Me.DevicesListView.LargeImageList = Me.ImageList1
        Me.DevicesListView.MultiSelect = False
        Me.DevicesListView.Name = "DevicesListView"
        Me.DevicesListView.ShowGroups = False
        Me.DevicesListView.ShowItemToolTips = True
        Me.DevicesListView.TileSize = New System.Drawing.Size(2, 180)
        Me.DevicesListView.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "cs1504.jpg")
        Me.ImageList1.Images.SetKeyName(1, "Opn.jpg")
        Me.ImageList1.Images.SetKeyName(2, "Opn2002.jpg")
        Me.ImageList1.Images.SetKeyName(3, "CE.jpg")
        Me.ImageList1.Images.SetKeyName(4, "Clab.jpg")
        Me.ImageList1.Images.SetKeyName(5, "CS3000.png")
        Me.ImageList1.Images.SetKeyName(6, "smartScanndy.jpg")
        Me.ImageList1.Images.SetKeyName(7, "PELNERO.png")
        Me.ImageList1.Images.SetKeyName(8, "CS3000.jpg")
        Me.ImageList1.Images.SetKeyName(9, "CS4070.jpg")
        Me.ImageList1.Images.SetKeyName(10, "folder.jpg")
        Me.ImageList1.Images.SetKeyName(11, "OpnLanDock.jpg")
        Me.ImageList1.Images.SetKeyName(12, "usb.jpg")
        Me.ImageList1.Images.SetKeyName(13, "android.png")
        '
        'uc_assi_Com1
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.DevicesListView)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_assi_Com1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
