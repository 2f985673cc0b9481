<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class uc_DS_IdentCloud
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_IdentCloud))
        Me.gbDS_identCloud = New System.Windows.Forms.GroupBox()
        Me.StorageGroupBox = New System.Windows.Forms.GroupBox()
        Me.showConButton = New System.Windows.Forms.Button()
        Me.MetaGroupBox = New System.Windows.Forms.GroupBox()
        Me.varFileButton = New System.Windows.Forms.Button()
        Me.linkMediaFileLabel = New System.Windows.Forms.Label()
        Me.linkToMediaFileTextBox = New System.Windows.Forms.TextBox()
        Me.varGridButton = New System.Windows.Forms.Button()
        Me.indexLabel = New System.Windows.Forms.Label()
        Me.metaLabel = New System.Windows.Forms.Label()
        Me.indexGridView = New System.Windows.Forms.DataGridView()
        Me.metaGridView = New System.Windows.Forms.DataGridView()
        Me.cmdDsPath = New System.Windows.Forms.Button()
        Me.mediaPathTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.varContainerButton = New System.Windows.Forms.Button()
        Me.varDateButton = New System.Windows.Forms.Button()
        Me.blobPathTextBox = New System.Windows.Forms.TextBox()
        Me.dateLabel = New System.Windows.Forms.Label()
        Me.ContainerTextbox = New System.Windows.Forms.TextBox()
        Me.containerLabel = New System.Windows.Forms.Label()
        Me.ConnectionTextbox = New System.Windows.Forms.TextBox()
        Me.ConnectionStringLabel = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.gbDS_identCloud.SuspendLayout()
        Me.StorageGroupBox.SuspendLayout()
        Me.MetaGroupBox.SuspendLayout()
        CType(Me.indexGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.metaGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDS_identCloud
        '
        Me.gbDS_identCloud.BackColor = System.Drawing.Color.Transparent
        Me.gbDS_identCloud.Controls.Add(Me.StorageGroupBox)
        resources.ApplyResources(Me.gbDS_identCloud, "gbDS_identCloud")
        Me.gbDS_identCloud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDS_identCloud.Name = "gbDS_identCloud"
        Me.gbDS_identCloud.TabStop = False
        '
        'StorageGroupBox
        '
        resources.ApplyResources(Me.StorageGroupBox, "StorageGroupBox")
        Me.StorageGroupBox.Controls.Add(Me.showConButton)
        Me.StorageGroupBox.Controls.Add(Me.MetaGroupBox)
        Me.StorageGroupBox.Controls.Add(Me.cmdDsPath)
        Me.StorageGroupBox.Controls.Add(Me.mediaPathTextBox)
        Me.StorageGroupBox.Controls.Add(Me.Label2)
        Me.StorageGroupBox.Controls.Add(Me.varContainerButton)
        Me.StorageGroupBox.Controls.Add(Me.varDateButton)
        Me.StorageGroupBox.Controls.Add(Me.blobPathTextBox)
        Me.StorageGroupBox.Controls.Add(Me.dateLabel)
        Me.StorageGroupBox.Controls.Add(Me.ContainerTextbox)
        Me.StorageGroupBox.Controls.Add(Me.containerLabel)
        Me.StorageGroupBox.Controls.Add(Me.ConnectionTextbox)
        Me.StorageGroupBox.Controls.Add(Me.ConnectionStringLabel)
        Me.StorageGroupBox.Name = "StorageGroupBox"
        Me.StorageGroupBox.TabStop = False
        '
        'showConButton
        '
        resources.ApplyResources(Me.showConButton, "showConButton")
        Me.showConButton.Name = "showConButton"
        Me.showConButton.TabStop = False
        Me.showConButton.UseVisualStyleBackColor = True
        '
        'MetaGroupBox
        '
        Me.MetaGroupBox.Controls.Add(Me.varFileButton)
        Me.MetaGroupBox.Controls.Add(Me.linkMediaFileLabel)
        Me.MetaGroupBox.Controls.Add(Me.linkToMediaFileTextBox)
        Me.MetaGroupBox.Controls.Add(Me.varGridButton)
        Me.MetaGroupBox.Controls.Add(Me.indexLabel)
        Me.MetaGroupBox.Controls.Add(Me.metaLabel)
        Me.MetaGroupBox.Controls.Add(Me.indexGridView)
        Me.MetaGroupBox.Controls.Add(Me.metaGridView)
        resources.ApplyResources(Me.MetaGroupBox, "MetaGroupBox")
        Me.MetaGroupBox.Name = "MetaGroupBox"
        Me.MetaGroupBox.TabStop = False
        '
        'varFileButton
        '
        resources.ApplyResources(Me.varFileButton, "varFileButton")
        Me.varFileButton.Name = "varFileButton"
        Me.varFileButton.TabStop = False
        Me.varFileButton.UseVisualStyleBackColor = True
        '
        'linkMediaFileLabel
        '
        resources.ApplyResources(Me.linkMediaFileLabel, "linkMediaFileLabel")
        Me.linkMediaFileLabel.Name = "linkMediaFileLabel"
        '
        'linkToMediaFileTextBox
        '
        resources.ApplyResources(Me.linkToMediaFileTextBox, "linkToMediaFileTextBox")
        Me.linkToMediaFileTextBox.Name = "linkToMediaFileTextBox"
        Me.linkToMediaFileTextBox.Tag = "STANDARD"
        '
        'varGridButton
        '
        resources.ApplyResources(Me.varGridButton, "varGridButton")
        Me.varGridButton.Name = "varGridButton"
        Me.varGridButton.TabStop = False
        Me.varGridButton.UseVisualStyleBackColor = True
        '
        'indexLabel
        '
        resources.ApplyResources(Me.indexLabel, "indexLabel")
        Me.indexLabel.Name = "indexLabel"
        '
        'metaLabel
        '
        resources.ApplyResources(Me.metaLabel, "metaLabel")
        Me.metaLabel.Name = "metaLabel"
        '
        'indexGridView
        '
        Me.indexGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.indexGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.indexGridView, "indexGridView")
        Me.indexGridView.Name = "indexGridView"
        Me.indexGridView.RowTemplate.Height = 24
        Me.indexGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'metaGridView
        '
        Me.metaGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.metaGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.metaGridView, "metaGridView")
        Me.metaGridView.Name = "metaGridView"
        Me.metaGridView.RowTemplate.Height = 24
        Me.metaGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'cmdDsPath
        '
        Me.cmdDsPath.Image = My.Resources.lupe
        resources.ApplyResources(Me.cmdDsPath, "cmdDsPath")
        Me.cmdDsPath.Name = "cmdDsPath"
        Me.cmdDsPath.TabStop = False
        Me.cmdDsPath.UseVisualStyleBackColor = True
        '
        'mediaPathTextBox
        '
        resources.ApplyResources(Me.mediaPathTextBox, "mediaPathTextBox")
        Me.mediaPathTextBox.Name = "mediaPathTextBox"
        Me.mediaPathTextBox.Tag = "STANDARD"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'varContainerButton
        '
        resources.ApplyResources(Me.varContainerButton, "varContainerButton")
        Me.varContainerButton.Name = "varContainerButton"
        Me.varContainerButton.TabStop = False
        Me.varContainerButton.UseVisualStyleBackColor = True
        '
        'varDateButton
        '
        resources.ApplyResources(Me.varDateButton, "varDateButton")
        Me.varDateButton.Name = "varDateButton"
        Me.varDateButton.TabStop = False
        Me.varDateButton.UseVisualStyleBackColor = True
        '
        'blobPathTextBox
        '
        resources.ApplyResources(Me.blobPathTextBox, "blobPathTextBox")
        Me.blobPathTextBox.Name = "blobPathTextBox"
        Me.blobPathTextBox.Tag = "STANDARD"
        '
        'dateLabel
        '
        resources.ApplyResources(Me.dateLabel, "dateLabel")
        Me.dateLabel.Name = "dateLabel"
        '
        'ContainerTextbox
        '
        resources.ApplyResources(Me.ContainerTextbox, "ContainerTextbox")
        Me.ContainerTextbox.Name = "ContainerTextbox"
        Me.ContainerTextbox.Tag = "STANDARD"
        '
        'containerLabel
        '
        resources.ApplyResources(Me.containerLabel, "containerLabel")
        Me.containerLabel.Name = "containerLabel"
        '
        'ConnectionTextbox
        '
        resources.ApplyResources(Me.ConnectionTextbox, "ConnectionTextbox")
        Me.ConnectionTextbox.Name = "ConnectionTextbox"
        '
        'ConnectionStringLabel
        '
        resources.ApplyResources(Me.ConnectionStringLabel, "ConnectionStringLabel")
        Me.ConnectionStringLabel.Name = "ConnectionStringLabel"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'uc_DS_IdentCloud
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDS_identCloud)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_IdentCloud"
        Me.gbDS_identCloud.ResumeLayout(False)
        Me.StorageGroupBox.ResumeLayout(False)
        Me.StorageGroupBox.PerformLayout()
        Me.MetaGroupBox.ResumeLayout(False)
        Me.MetaGroupBox.PerformLayout()
        CType(Me.indexGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.metaGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StorageGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents blobPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents dateLabel As System.Windows.Forms.Label
    Friend WithEvents ContainerTextbox As System.Windows.Forms.TextBox
    Friend WithEvents containerLabel As System.Windows.Forms.Label
    Friend WithEvents linkToMediaFileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents linkMediaFileLabel As System.Windows.Forms.Label
    Friend WithEvents ConnectionTextbox As System.Windows.Forms.TextBox
    Friend WithEvents ConnectionStringLabel As System.Windows.Forms.Label
    Friend WithEvents metaGridView As System.Windows.Forms.DataGridView
    Friend WithEvents indexGridView As System.Windows.Forms.DataGridView
    Friend WithEvents metaLabel As System.Windows.Forms.Label
    Friend WithEvents indexLabel As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents varFileButton As Button
    Friend WithEvents varContainerButton As Button
    Friend WithEvents varGridButton As Button
    Friend WithEvents varDateButton As Button
    Friend WithEvents mediaPathTextBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdDsPath As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents MetaGroupBox As GroupBox
    Friend WithEvents showConButton As Button
    Friend WithEvents gbDS_identCloud As GroupBox
End Class
