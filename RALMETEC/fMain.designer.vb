Partial Class fMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpKommunikation = New System.Windows.Forms.TabPage()
        Me.pnKommBody = New System.Windows.Forms.Panel()
        Me.ListViewScans = New System.Windows.Forms.ListView()
        Me.ListViewPoll = New System.Windows.Forms.ListView()
        Me.pnExtendedView = New System.Windows.Forms.Panel()
        Me.pnExActions = New System.Windows.Forms.Panel()
        Me.cmdDestFile = New System.Windows.Forms.Button()
        Me.cmdDestExcel = New System.Windows.Forms.Button()
        Me.cmdDestDB = New System.Windows.Forms.Button()
        Me.cmdDestKeyboard = New System.Windows.Forms.Button()
        Me.cmdDestMail = New System.Windows.Forms.Button()
        Me.cmdDestFtp = New System.Windows.Forms.Button()
        Me.cmdDestWeb = New System.Windows.Forms.Button()
        Me.cmdDestPrint = New System.Windows.Forms.Button()
        Me.cmdAct7 = New System.Windows.Forms.Button()
        Me.cmdAct6 = New System.Windows.Forms.Button()
        Me.cmdAct5 = New System.Windows.Forms.Button()
        Me.cmdAct4 = New System.Windows.Forms.Button()
        Me.cmdAct3 = New System.Windows.Forms.Button()
        Me.cmdAct2 = New System.Windows.Forms.Button()
        Me.cmdAct1 = New System.Windows.Forms.Button()
        Me.pnExA2 = New System.Windows.Forms.Panel()
        Me.lblExActionHead = New System.Windows.Forms.Label()
        Me.PnExSpace = New System.Windows.Forms.Panel()
        Me.pnExProfile = New System.Windows.Forms.Panel()
        Me.cmdExProf3 = New System.Windows.Forms.Button()
        Me.cmdExProf2 = New System.Windows.Forms.Button()
        Me.cmdExProf1 = New System.Windows.Forms.Button()
        Me.pnExP1 = New System.Windows.Forms.Panel()
        Me.lblExProfHead = New System.Windows.Forms.Label()
        Me.pnExDevice = New System.Windows.Forms.Panel()
        Me.pnExDev2 = New System.Windows.Forms.Panel()
        Me.pnExDev1 = New System.Windows.Forms.Panel()
        Me.lblExDevice = New System.Windows.Forms.Label()
        Me.PanelKommTop = New System.Windows.Forms.Panel()
        Me.picBrandLogo = New System.Windows.Forms.PictureBox()
        Me.picGo = New System.Windows.Forms.PictureBox()
        Me.KommuMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.tsProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProfileAutoStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnProxy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVExtended = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVMinimieren = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnVApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUShopLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnUAdminLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScanner = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnSTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnSDeviceManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsCommunication = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnCDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnCAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnDInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnDImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHLicense = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHProt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRowDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnLine2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpScanner = New System.Windows.Forms.TabPage()
        Me.PanelScannBody = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.PanelScannTop = New System.Windows.Forms.Panel()
        Me.PicBrandLogo3 = New System.Windows.Forms.PictureBox()
        Me.ScannerMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.tsScConfBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScConfForeward = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScConf1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScConf2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKLoadFromSc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKLoadFromProfil = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsLoadFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsLoadFromScanner = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScConf3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsSaveToFileTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsSendToScanner = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSendToScannerSplit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsScConPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpConfig = New System.Windows.Forms.TabPage()
        Me.PanelProfContainer = New System.Windows.Forms.Panel()
        Me.PanelProfBody = New System.Windows.Forms.Panel()
        Me.PanelProfTree = New System.Windows.Forms.Panel()
        Me.PanelProfTop = New System.Windows.Forms.Panel()
        Me.PicBrandLogo2 = New System.Windows.Forms.PictureBox()
        Me.ProfilConfigMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.tsPc1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnKProfileDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnKProfileEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.sbProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnVVar = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmSystemTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsTrayMaximize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsTrayPoll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsTrayEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.miCloseApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.pollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LL = New combit.ListLabel23.ListLabel(Me.components)
        Me.IconsImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.StateImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpKommunikation.SuspendLayout()
        Me.pnKommBody.SuspendLayout()
        Me.pnExtendedView.SuspendLayout()
        Me.pnExActions.SuspendLayout()
        Me.pnExA2.SuspendLayout()
        Me.pnExProfile.SuspendLayout()
        Me.pnExP1.SuspendLayout()
        Me.pnExDevice.SuspendLayout()
        Me.pnExDev1.SuspendLayout()
        Me.PanelKommTop.SuspendLayout()
        CType(Me.picBrandLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KommuMenuStrip.SuspendLayout()
        Me.tpScanner.SuspendLayout()
        Me.PanelScannBody.SuspendLayout()
        Me.PanelScannTop.SuspendLayout()
        CType(Me.PicBrandLogo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ScannerMenuStrip.SuspendLayout()
        Me.tpConfig.SuspendLayout()
        Me.PanelProfContainer.SuspendLayout()
        Me.PanelProfTop.SuspendLayout()
        CType(Me.PicBrandLogo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProfilConfigMenuStrip.SuspendLayout()
        Me.cmSystemTray.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        Me.ToolStripContainer1.BottomToolStripPanel.UseWaitCursor = True
        resources.ApplyResources(Me.ToolStripContainer1.ContentPanel, "ToolStripContainer1.ContentPanel")
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ToolStripContainer1.ContentPanel.UseWaitCursor = True
        resources.ApplyResources(Me.ToolStripContainer1, "ToolStripContainer1")
        '
        'ToolStripContainer1.LeftToolStripPanel
        '
        Me.ToolStripContainer1.LeftToolStripPanel.UseWaitCursor = True
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'ToolStripContainer1.RightToolStripPanel
        '
        Me.ToolStripContainer1.RightToolStripPanel.UseWaitCursor = True
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.UseWaitCursor = True
        Me.ToolStripContainer1.UseWaitCursor = True
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.sbStatus})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.UseWaitCursor = True
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'sbStatus
        '
        Me.sbStatus.Name = "sbStatus"
        resources.ApplyResources(Me.sbStatus, "sbStatus")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpKommunikation)
        Me.TabControl1.Controls.Add(Me.tpScanner)
        Me.TabControl1.Controls.Add(Me.tpConfig)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Tag = ""
        Me.TabControl1.UseWaitCursor = True
        '
        'tpKommunikation
        '
        resources.ApplyResources(Me.tpKommunikation, "tpKommunikation")
        Me.tpKommunikation.Controls.Add(Me.pnKommBody)
        Me.tpKommunikation.Controls.Add(Me.pnExtendedView)
        Me.tpKommunikation.Controls.Add(Me.PanelKommTop)
        Me.tpKommunikation.Controls.Add(Me.KommuMenuStrip)
        Me.tpKommunikation.Name = "tpKommunikation"
        Me.tpKommunikation.Tag = "tab1"
        Me.tpKommunikation.UseVisualStyleBackColor = True
        Me.tpKommunikation.UseWaitCursor = True
        '
        'pnKommBody
        '
        Me.pnKommBody.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnKommBody, "pnKommBody")
        Me.pnKommBody.Controls.Add(Me.ListViewScans)
        Me.pnKommBody.Controls.Add(Me.ListViewPoll)
        Me.pnKommBody.Name = "pnKommBody"
        Me.pnKommBody.UseWaitCursor = True
        '
        'ListViewScans
        '
        resources.ApplyResources(Me.ListViewScans, "ListViewScans")
        Me.ListViewScans.BackgroundImageTiled = True
        Me.ListViewScans.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewScans.FullRowSelect = True
        Me.ListViewScans.GridLines = True
        Me.ListViewScans.HideSelection = False
        Me.ListViewScans.MultiSelect = False
        Me.ListViewScans.Name = "ListViewScans"
        Me.ListViewScans.UseCompatibleStateImageBehavior = False
        Me.ListViewScans.UseWaitCursor = True
        Me.ListViewScans.View = System.Windows.Forms.View.Details
        '
        'ListViewPoll
        '
        resources.ApplyResources(Me.ListViewPoll, "ListViewPoll")
        Me.ListViewPoll.BackgroundImageTiled = True
        Me.ListViewPoll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewPoll.GridLines = True
        Me.ListViewPoll.HideSelection = False
        Me.ListViewPoll.MultiSelect = False
        Me.ListViewPoll.Name = "ListViewPoll"
        Me.ListViewPoll.UseCompatibleStateImageBehavior = False
        Me.ListViewPoll.UseWaitCursor = True
        Me.ListViewPoll.View = System.Windows.Forms.View.Details
        '
        'pnExtendedView
        '
        Me.pnExtendedView.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnExtendedView, "pnExtendedView")
        Me.pnExtendedView.Controls.Add(Me.pnExActions)
        Me.pnExtendedView.Controls.Add(Me.PnExSpace)
        Me.pnExtendedView.Controls.Add(Me.pnExProfile)
        Me.pnExtendedView.Controls.Add(Me.pnExDevice)
        Me.pnExtendedView.Name = "pnExtendedView"
        Me.pnExtendedView.UseWaitCursor = True
        '
        'pnExActions
        '
        Me.pnExActions.BackColor = System.Drawing.Color.White
        Me.pnExActions.Controls.Add(Me.cmdDestFile)
        Me.pnExActions.Controls.Add(Me.cmdDestExcel)
        Me.pnExActions.Controls.Add(Me.cmdDestDB)
        Me.pnExActions.Controls.Add(Me.cmdDestKeyboard)
        Me.pnExActions.Controls.Add(Me.cmdDestMail)
        Me.pnExActions.Controls.Add(Me.cmdDestFtp)
        Me.pnExActions.Controls.Add(Me.cmdDestWeb)
        Me.pnExActions.Controls.Add(Me.cmdDestPrint)
        Me.pnExActions.Controls.Add(Me.cmdAct7)
        Me.pnExActions.Controls.Add(Me.cmdAct6)
        Me.pnExActions.Controls.Add(Me.cmdAct5)
        Me.pnExActions.Controls.Add(Me.cmdAct4)
        Me.pnExActions.Controls.Add(Me.cmdAct3)
        Me.pnExActions.Controls.Add(Me.cmdAct2)
        Me.pnExActions.Controls.Add(Me.cmdAct1)
        Me.pnExActions.Controls.Add(Me.pnExA2)
        resources.ApplyResources(Me.pnExActions, "pnExActions")
        Me.pnExActions.Name = "pnExActions"
        Me.pnExActions.UseWaitCursor = True
        '
        'cmdDestFile
        '
        Me.cmdDestFile.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestFile, "cmdDestFile")
        Me.cmdDestFile.Image = My.Resources.Resources.ic_folder_open_black_24dp_1x
        Me.cmdDestFile.Name = "cmdDestFile"
        Me.cmdDestFile.UseVisualStyleBackColor = False
        Me.cmdDestFile.UseWaitCursor = True
        '
        'cmdDestExcel
        '
        Me.cmdDestExcel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestExcel, "cmdDestExcel")
        Me.cmdDestExcel.Image = My.Resources.Resources.ic_grid_on_black_24dp_1x
        Me.cmdDestExcel.Name = "cmdDestExcel"
        Me.cmdDestExcel.UseVisualStyleBackColor = False
        Me.cmdDestExcel.UseWaitCursor = True
        '
        'cmdDestDB
        '
        Me.cmdDestDB.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestDB, "cmdDestDB")
        Me.cmdDestDB.Image = My.Resources.Resources.ic_account_balance_wallet_black_24dp_1x
        Me.cmdDestDB.Name = "cmdDestDB"
        Me.cmdDestDB.UseVisualStyleBackColor = False
        Me.cmdDestDB.UseWaitCursor = True
        '
        'cmdDestKeyboard
        '
        Me.cmdDestKeyboard.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestKeyboard, "cmdDestKeyboard")
        Me.cmdDestKeyboard.Image = My.Resources.Resources.ic_keyboard_black_24dp_1x
        Me.cmdDestKeyboard.Name = "cmdDestKeyboard"
        Me.cmdDestKeyboard.UseVisualStyleBackColor = False
        Me.cmdDestKeyboard.UseWaitCursor = True
        '
        'cmdDestMail
        '
        Me.cmdDestMail.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestMail, "cmdDestMail")
        Me.cmdDestMail.Image = My.Resources.Resources.ic_mail_outline_black_24dp_1x
        Me.cmdDestMail.Name = "cmdDestMail"
        Me.cmdDestMail.UseVisualStyleBackColor = False
        Me.cmdDestMail.UseWaitCursor = True
        '
        'cmdDestFtp
        '
        Me.cmdDestFtp.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestFtp, "cmdDestFtp")
        Me.cmdDestFtp.Image = My.Resources.Resources.ic_file_upload_black_24dp_1x
        Me.cmdDestFtp.Name = "cmdDestFtp"
        Me.cmdDestFtp.UseVisualStyleBackColor = False
        Me.cmdDestFtp.UseWaitCursor = True
        '
        'cmdDestWeb
        '
        Me.cmdDestWeb.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestWeb, "cmdDestWeb")
        Me.cmdDestWeb.Image = My.Resources.Resources.ic_language_black_24dp_1x
        Me.cmdDestWeb.Name = "cmdDestWeb"
        Me.cmdDestWeb.UseVisualStyleBackColor = False
        Me.cmdDestWeb.UseWaitCursor = True
        '
        'cmdDestPrint
        '
        Me.cmdDestPrint.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cmdDestPrint, "cmdDestPrint")
        Me.cmdDestPrint.Image = My.Resources.Resources.ic_print_black_24dp_1x
        Me.cmdDestPrint.Name = "cmdDestPrint"
        Me.cmdDestPrint.UseVisualStyleBackColor = False
        Me.cmdDestPrint.UseWaitCursor = True
        '
        'cmdAct7
        '
        Me.cmdAct7.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct7, "cmdAct7")
        Me.cmdAct7.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct7.FlatAppearance.BorderSize = 2
        Me.cmdAct7.Image = My.Resources.Resources.ic_format_list_bulleted_black_24dp_1x
        Me.cmdAct7.Name = "cmdAct7"
        Me.cmdAct7.UseVisualStyleBackColor = False
        Me.cmdAct7.UseWaitCursor = True
        '
        'cmdAct6
        '
        Me.cmdAct6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct6, "cmdAct6")
        Me.cmdAct6.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct6.FlatAppearance.BorderSize = 2
        Me.cmdAct6.Image = My.Resources.Resources.ic_straighten_black_24dp_1x
        Me.cmdAct6.Name = "cmdAct6"
        Me.cmdAct6.UseVisualStyleBackColor = False
        Me.cmdAct6.UseWaitCursor = True
        '
        'cmdAct5
        '
        Me.cmdAct5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct5, "cmdAct5")
        Me.cmdAct5.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct5.FlatAppearance.BorderSize = 2
        Me.cmdAct5.Image = My.Resources.Resources.ic_update_black_24dp_1x
        Me.cmdAct5.Name = "cmdAct5"
        Me.cmdAct5.UseVisualStyleBackColor = False
        Me.cmdAct5.UseWaitCursor = True
        '
        'cmdAct4
        '
        Me.cmdAct4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct4, "cmdAct4")
        Me.cmdAct4.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct4.FlatAppearance.BorderSize = 2
        Me.cmdAct4.Name = "cmdAct4"
        Me.cmdAct4.UseVisualStyleBackColor = False
        Me.cmdAct4.UseWaitCursor = True
        '
        'cmdAct3
        '
        Me.cmdAct3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct3, "cmdAct3")
        Me.cmdAct3.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct3.FlatAppearance.BorderSize = 2
        Me.cmdAct3.Image = My.Resources.Resources.ralmetec_scanDelete_24dp
        Me.cmdAct3.Name = "cmdAct3"
        Me.cmdAct3.UseVisualStyleBackColor = False
        Me.cmdAct3.UseWaitCursor = True
        '
        'cmdAct2
        '
        Me.cmdAct2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct2, "cmdAct2")
        Me.cmdAct2.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct2.FlatAppearance.BorderSize = 2
        Me.cmdAct2.Image = My.Resources.Resources.ic_playlist_play_black_24dp_1x
        Me.cmdAct2.Name = "cmdAct2"
        Me.cmdAct2.UseVisualStyleBackColor = False
        Me.cmdAct2.UseWaitCursor = True
        '
        'cmdAct1
        '
        Me.cmdAct1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdAct1, "cmdAct1")
        Me.cmdAct1.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdAct1.FlatAppearance.BorderSize = 2
        Me.cmdAct1.Image = My.Resources.Resources.ralmetec_scanReceive_24dp
        Me.cmdAct1.Name = "cmdAct1"
        Me.cmdAct1.UseVisualStyleBackColor = False
        Me.cmdAct1.UseWaitCursor = True
        '
        'pnExA2
        '
        Me.pnExA2.BackColor = System.Drawing.Color.DimGray
        Me.pnExA2.Controls.Add(Me.lblExActionHead)
        resources.ApplyResources(Me.pnExA2, "pnExA2")
        Me.pnExA2.ForeColor = System.Drawing.Color.White
        Me.pnExA2.Name = "pnExA2"
        Me.pnExA2.UseWaitCursor = True
        '
        'lblExActionHead
        '
        resources.ApplyResources(Me.lblExActionHead, "lblExActionHead")
        Me.lblExActionHead.Name = "lblExActionHead"
        Me.lblExActionHead.UseWaitCursor = True
        '
        'PnExSpace
        '
        Me.PnExSpace.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PnExSpace, "PnExSpace")
        Me.PnExSpace.Name = "PnExSpace"
        Me.PnExSpace.UseWaitCursor = True
        '
        'pnExProfile
        '
        Me.pnExProfile.BackColor = System.Drawing.Color.White
        Me.pnExProfile.Controls.Add(Me.cmdExProf3)
        Me.pnExProfile.Controls.Add(Me.cmdExProf2)
        Me.pnExProfile.Controls.Add(Me.cmdExProf1)
        Me.pnExProfile.Controls.Add(Me.pnExP1)
        resources.ApplyResources(Me.pnExProfile, "pnExProfile")
        Me.pnExProfile.Name = "pnExProfile"
        Me.pnExProfile.UseWaitCursor = True
        '
        'cmdExProf3
        '
        Me.cmdExProf3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdExProf3, "cmdExProf3")
        Me.cmdExProf3.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdExProf3.FlatAppearance.BorderSize = 2
        Me.cmdExProf3.Image = My.Resources.Resources.ic_folder_open_black_24dp_1x
        Me.cmdExProf3.Name = "cmdExProf3"
        Me.cmdExProf3.UseVisualStyleBackColor = False
        Me.cmdExProf3.UseWaitCursor = True
        '
        'cmdExProf2
        '
        Me.cmdExProf2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdExProf2, "cmdExProf2")
        Me.cmdExProf2.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdExProf2.FlatAppearance.BorderSize = 2
        Me.cmdExProf2.Image = My.Resources.Resources.ic_folder_open_black_24dp_1x
        Me.cmdExProf2.Name = "cmdExProf2"
        Me.cmdExProf2.UseVisualStyleBackColor = False
        Me.cmdExProf2.UseWaitCursor = True
        '
        'cmdExProf1
        '
        Me.cmdExProf1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdExProf1, "cmdExProf1")
        Me.cmdExProf1.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.cmdExProf1.FlatAppearance.BorderSize = 2
        Me.cmdExProf1.Image = My.Resources.Resources.ic_folder_open_black_24dp_1x
        Me.cmdExProf1.Name = "cmdExProf1"
        Me.cmdExProf1.UseVisualStyleBackColor = False
        Me.cmdExProf1.UseWaitCursor = True
        '
        'pnExP1
        '
        Me.pnExP1.BackColor = System.Drawing.Color.DimGray
        Me.pnExP1.Controls.Add(Me.lblExProfHead)
        resources.ApplyResources(Me.pnExP1, "pnExP1")
        Me.pnExP1.ForeColor = System.Drawing.Color.White
        Me.pnExP1.Name = "pnExP1"
        Me.pnExP1.UseWaitCursor = True
        '
        'lblExProfHead
        '
        resources.ApplyResources(Me.lblExProfHead, "lblExProfHead")
        Me.lblExProfHead.Name = "lblExProfHead"
        Me.lblExProfHead.UseWaitCursor = True
        '
        'pnExDevice
        '
        Me.pnExDevice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnExDevice.Controls.Add(Me.pnExDev2)
        Me.pnExDevice.Controls.Add(Me.pnExDev1)
        resources.ApplyResources(Me.pnExDevice, "pnExDevice")
        Me.pnExDevice.Name = "pnExDevice"
        Me.pnExDevice.UseWaitCursor = True
        '
        'pnExDev2
        '
        Me.pnExDev2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnExDev2, "pnExDev2")
        Me.pnExDev2.ForeColor = System.Drawing.Color.White
        Me.pnExDev2.Name = "pnExDev2"
        Me.pnExDev2.UseWaitCursor = True
        '
        'pnExDev1
        '
        Me.pnExDev1.BackColor = System.Drawing.Color.DimGray
        Me.pnExDev1.Controls.Add(Me.lblExDevice)
        resources.ApplyResources(Me.pnExDev1, "pnExDev1")
        Me.pnExDev1.ForeColor = System.Drawing.Color.White
        Me.pnExDev1.Name = "pnExDev1"
        Me.pnExDev1.UseWaitCursor = True
        '
        'lblExDevice
        '
        resources.ApplyResources(Me.lblExDevice, "lblExDevice")
        Me.lblExDevice.Name = "lblExDevice"
        Me.lblExDevice.UseWaitCursor = True
        '
        'PanelKommTop
        '
        Me.PanelKommTop.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PanelKommTop, "PanelKommTop")
        Me.PanelKommTop.Controls.Add(Me.picBrandLogo)
        Me.PanelKommTop.Controls.Add(Me.picGo)
        Me.PanelKommTop.Name = "PanelKommTop"
        Me.PanelKommTop.UseWaitCursor = True
        '
        'picBrandLogo
        '
        resources.ApplyResources(Me.picBrandLogo, "picBrandLogo")
        Me.picBrandLogo.Name = "picBrandLogo"
        Me.picBrandLogo.TabStop = False
        Me.picBrandLogo.UseWaitCursor = True
        '
        'picGo
        '
        resources.ApplyResources(Me.picGo, "picGo")
        Me.picGo.Image = My.Resources.Resources.goStart
        Me.picGo.Name = "picGo"
        Me.picGo.TabStop = False
        Me.picGo.UseWaitCursor = True
        '
        'KommuMenuStrip
        '
        Me.KommuMenuStrip.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.KommuMenuStrip, "KommuMenuStrip")
        Me.KommuMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.KommuMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsProfile, Me.tsView, Me.tsUser, Me.tsScanner, Me.tsCommunication, Me.tsData, Me.tsHelp, Me.mnLine, Me.mnRowEdit, Me.mnRowInsert, Me.mnRowDelete, Me.mnLine2})
        Me.KommuMenuStrip.Name = "KommuMenuStrip"
        Me.KommuMenuStrip.Tag = "section.communication[rt]"
        Me.KommuMenuStrip.UseWaitCursor = True
        '
        'tsProfile
        '
        Me.tsProfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnProfileNew, Me.mnProfileLoad, Me.mnProfileSave, Me.mnProfileSaveAs, Me.mnProfileExport, Me.mnProfileImport, Me.mnProfileDel, Me.ToolStripMenuItem2, Me.mnLanguage, Me.mnProfileAutoStart, Me.mnProxy, Me.ToolStripMenuItem1, Me.mnEnd})
        Me.tsProfile.Name = "tsProfile"
        resources.ApplyResources(Me.tsProfile, "tsProfile")
        Me.tsProfile.Tag = "pf[rt]"
        '
        'mnProfileNew
        '
        Me.mnProfileNew.Name = "mnProfileNew"
        resources.ApplyResources(Me.mnProfileNew, "mnProfileNew")
        Me.mnProfileNew.Tag = "pf.new"
        '
        'mnProfileLoad
        '
        Me.mnProfileLoad.Name = "mnProfileLoad"
        resources.ApplyResources(Me.mnProfileLoad, "mnProfileLoad")
        Me.mnProfileLoad.Tag = "pf.load[rt]"
        '
        'mnProfileSave
        '
        Me.mnProfileSave.Name = "mnProfileSave"
        resources.ApplyResources(Me.mnProfileSave, "mnProfileSave")
        Me.mnProfileSave.Tag = "pf.save"
        '
        'mnProfileSaveAs
        '
        Me.mnProfileSaveAs.Name = "mnProfileSaveAs"
        resources.ApplyResources(Me.mnProfileSaveAs, "mnProfileSaveAs")
        Me.mnProfileSaveAs.Tag = "pf.saveas"
        '
        'mnProfileExport
        '
        Me.mnProfileExport.Name = "mnProfileExport"
        resources.ApplyResources(Me.mnProfileExport, "mnProfileExport")
        Me.mnProfileExport.Tag = "pf.export[rt]"
        '
        'mnProfileImport
        '
        Me.mnProfileImport.Name = "mnProfileImport"
        resources.ApplyResources(Me.mnProfileImport, "mnProfileImport")
        Me.mnProfileImport.Tag = "pf.import[rt]"
        '
        'mnProfileDel
        '
        Me.mnProfileDel.Name = "mnProfileDel"
        resources.ApplyResources(Me.mnProfileDel, "mnProfileDel")
        Me.mnProfileDel.Tag = "pf.delete"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'mnLanguage
        '
        Me.mnLanguage.Name = "mnLanguage"
        resources.ApplyResources(Me.mnLanguage, "mnLanguage")
        Me.mnLanguage.Tag = "language[rt]"
        '
        'mnProfileAutoStart
        '
        Me.mnProfileAutoStart.Name = "mnProfileAutoStart"
        resources.ApplyResources(Me.mnProfileAutoStart, "mnProfileAutoStart")
        '
        'mnProxy
        '
        Me.mnProxy.Name = "mnProxy"
        resources.ApplyResources(Me.mnProxy, "mnProxy")
        Me.mnProxy.Tag = "us.proxy[rt]"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnEnd
        '
        Me.mnEnd.Name = "mnEnd"
        resources.ApplyResources(Me.mnEnd, "mnEnd")
        Me.mnEnd.Tag = ""
        '
        'tsView
        '
        Me.tsView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnVExtended, Me.mnVMinimieren, Me.ToolStripSeparator4, Me.mnVApp, Me.mnVLog, Me.mnVReset})
        Me.tsView.Name = "tsView"
        resources.ApplyResources(Me.tsView, "tsView")
        Me.tsView.Tag = "vw[rt]"
        '
        'mnVExtended
        '
        Me.mnVExtended.CheckOnClick = True
        Me.mnVExtended.Name = "mnVExtended"
        resources.ApplyResources(Me.mnVExtended, "mnVExtended")
        Me.mnVExtended.Tag = "vw.extended[rt]"
        '
        'mnVMinimieren
        '
        Me.mnVMinimieren.Name = "mnVMinimieren"
        resources.ApplyResources(Me.mnVMinimieren, "mnVMinimieren")
        Me.mnVMinimieren.Tag = "vw.minimize[rt]"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'mnVApp
        '
        Me.mnVApp.Name = "mnVApp"
        resources.ApplyResources(Me.mnVApp, "mnVApp")
        Me.mnVApp.Tag = "co.appvar[rt]"
        '
        'mnVLog
        '
        Me.mnVLog.Name = "mnVLog"
        resources.ApplyResources(Me.mnVLog, "mnVLog")
        Me.mnVLog.Tag = "co.log[rt]"
        '
        'mnVReset
        '
        Me.mnVReset.Name = "mnVReset"
        resources.ApplyResources(Me.mnVReset, "mnVReset")
        Me.mnVReset.Tag = "dt.clear[rt]"
        '
        'tsUser
        '
        Me.tsUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnUShopLogin, Me.mnUAdminLogin})
        Me.tsUser.Name = "tsUser"
        resources.ApplyResources(Me.tsUser, "tsUser")
        Me.tsUser.Tag = "us[rt]"
        '
        'mnUShopLogin
        '
        Me.mnUShopLogin.Name = "mnUShopLogin"
        resources.ApplyResources(Me.mnUShopLogin, "mnUShopLogin")
        Me.mnUShopLogin.Tag = "us.webshop[rt]"
        '
        'mnUAdminLogin
        '
        Me.mnUAdminLogin.Name = "mnUAdminLogin"
        resources.ApplyResources(Me.mnUAdminLogin, "mnUAdminLogin")
        Me.mnUAdminLogin.Tag = "us.admin[rt]"
        '
        'tsScanner
        '
        Me.tsScanner.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnSParam, Me.ToolStripMenuItem5, Me.mnSTest, Me.mnSDeviceManager})
        Me.tsScanner.Name = "tsScanner"
        resources.ApplyResources(Me.tsScanner, "tsScanner")
        Me.tsScanner.Tag = "sc[rt]"
        '
        'mnSParam
        '
        Me.mnSParam.Name = "mnSParam"
        resources.ApplyResources(Me.mnSParam, "mnSParam")
        Me.mnSParam.Tag = "sc.param[rt]"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'mnSTest
        '
        Me.mnSTest.Name = "mnSTest"
        resources.ApplyResources(Me.mnSTest, "mnSTest")
        Me.mnSTest.Tag = "sc.test[rt]"
        '
        'mnSDeviceManager
        '
        Me.mnSDeviceManager.Name = "mnSDeviceManager"
        resources.ApplyResources(Me.mnSDeviceManager, "mnSDeviceManager")
        Me.mnSDeviceManager.Tag = "sc.devicemanager[rt]"
        '
        'tsCommunication
        '
        Me.tsCommunication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCRead, Me.mnCSend, Me.mnCDelete, Me.ToolStripSeparator1, Me.mnCAuto})
        Me.tsCommunication.Name = "tsCommunication"
        resources.ApplyResources(Me.tsCommunication, "tsCommunication")
        Me.tsCommunication.Tag = "co[rt]"
        '
        'mnCRead
        '
        Me.mnCRead.Name = "mnCRead"
        resources.ApplyResources(Me.mnCRead, "mnCRead")
        Me.mnCRead.Tag = "co.receive[rt]"
        '
        'mnCSend
        '
        Me.mnCSend.Name = "mnCSend"
        resources.ApplyResources(Me.mnCSend, "mnCSend")
        Me.mnCSend.Tag = "co.send[rt]"
        '
        'mnCDelete
        '
        Me.mnCDelete.Name = "mnCDelete"
        resources.ApplyResources(Me.mnCDelete, "mnCDelete")
        Me.mnCDelete.Tag = "co.delete[rt]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'mnCAuto
        '
        Me.mnCAuto.CheckOnClick = True
        Me.mnCAuto.Name = "mnCAuto"
        resources.ApplyResources(Me.mnCAuto, "mnCAuto")
        Me.mnCAuto.Tag = "co.auto[rt]"
        '
        'tsData
        '
        Me.tsData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnDSend, Me.mnDPrint, Me.ToolStripSeparator2, Me.mnDInsert, Me.mnDEdit, Me.mnDDelete, Me.ToolStripSeparator3, Me.mnDImport, Me.mnDRestore})
        Me.tsData.Name = "tsData"
        resources.ApplyResources(Me.tsData, "tsData")
        Me.tsData.Tag = "dt[rt]"
        '
        'mnDSend
        '
        Me.mnDSend.Name = "mnDSend"
        resources.ApplyResources(Me.mnDSend, "mnDSend")
        Me.mnDSend.Tag = "dt.save[rt]"
        '
        'mnDPrint
        '
        Me.mnDPrint.Name = "mnDPrint"
        resources.ApplyResources(Me.mnDPrint, "mnDPrint")
        Me.mnDPrint.Tag = "dt.print[rt]"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnDInsert
        '
        Me.mnDInsert.Name = "mnDInsert"
        resources.ApplyResources(Me.mnDInsert, "mnDInsert")
        Me.mnDInsert.Tag = "dt.new[rt]"
        '
        'mnDEdit
        '
        Me.mnDEdit.Name = "mnDEdit"
        resources.ApplyResources(Me.mnDEdit, "mnDEdit")
        Me.mnDEdit.Tag = "dt.edit[rt]"
        '
        'mnDDelete
        '
        Me.mnDDelete.Name = "mnDDelete"
        resources.ApplyResources(Me.mnDDelete, "mnDDelete")
        Me.mnDDelete.Tag = "dt.delete[rt]"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnDImport
        '
        Me.mnDImport.Name = "mnDImport"
        resources.ApplyResources(Me.mnDImport, "mnDImport")
        Me.mnDImport.Tag = "dt.import[rt]"
        '
        'mnDRestore
        '
        Me.mnDRestore.Name = "mnDRestore"
        resources.ApplyResources(Me.mnDRestore, "mnDRestore")
        Me.mnDRestore.Tag = "co.restore[rt]"
        '
        'tsHelp
        '
        Me.tsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHManual, Me.mnHUpdate, Me.mnHLicense, Me.mnHSupport, Me.mnHProt, Me.mnHDebug, Me.mnHInfo})
        Me.tsHelp.Name = "tsHelp"
        resources.ApplyResources(Me.tsHelp, "tsHelp")
        Me.tsHelp.Tag = "hp[rt]"
        '
        'mnHManual
        '
        Me.mnHManual.Name = "mnHManual"
        resources.ApplyResources(Me.mnHManual, "mnHManual")
        Me.mnHManual.Tag = "hp.manual[rt]"
        '
        'mnHUpdate
        '
        Me.mnHUpdate.Name = "mnHUpdate"
        resources.ApplyResources(Me.mnHUpdate, "mnHUpdate")
        Me.mnHUpdate.Tag = "hp.update[rt]"
        '
        'mnHLicense
        '
        Me.mnHLicense.Name = "mnHLicense"
        resources.ApplyResources(Me.mnHLicense, "mnHLicense")
        Me.mnHLicense.Tag = "hp.license[rt]"
        '
        'mnHSupport
        '
        Me.mnHSupport.Name = "mnHSupport"
        resources.ApplyResources(Me.mnHSupport, "mnHSupport")
        Me.mnHSupport.Tag = "hp.support[rt]"
        '
        'mnHProt
        '
        Me.mnHProt.Name = "mnHProt"
        resources.ApplyResources(Me.mnHProt, "mnHProt")
        Me.mnHProt.Tag = "hp.log[rt]"
        '
        'mnHDebug
        '
        Me.mnHDebug.CheckOnClick = True
        Me.mnHDebug.Name = "mnHDebug"
        resources.ApplyResources(Me.mnHDebug, "mnHDebug")
        Me.mnHDebug.Tag = "hp.debug[rt]"
        '
        'mnHInfo
        '
        Me.mnHInfo.Name = "mnHInfo"
        resources.ApplyResources(Me.mnHInfo, "mnHInfo")
        Me.mnHInfo.Tag = "hp.info[rt]"
        '
        'mnLine
        '
        resources.ApplyResources(Me.mnLine, "mnLine")
        Me.mnLine.BackColor = System.Drawing.Color.LightGray
        Me.mnLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.mnLine.Name = "mnLine"
        '
        'mnRowEdit
        '
        Me.mnRowEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnRowEdit.Image = My.Resources.Resources.sharp_create_black_24dp
        Me.mnRowEdit.Name = "mnRowEdit"
        resources.ApplyResources(Me.mnRowEdit, "mnRowEdit")
        Me.mnRowEdit.Tag = ""
        '
        'mnRowInsert
        '
        Me.mnRowInsert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnRowInsert.Image = My.Resources.Resources.sharp_add_circle_outline_black_24dp
        Me.mnRowInsert.Name = "mnRowInsert"
        resources.ApplyResources(Me.mnRowInsert, "mnRowInsert")
        Me.mnRowInsert.Tag = ""
        '
        'mnRowDelete
        '
        Me.mnRowDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mnRowDelete.Image = My.Resources.Resources.sharp_highlight_off_black_24dp
        Me.mnRowDelete.Name = "mnRowDelete"
        resources.ApplyResources(Me.mnRowDelete, "mnRowDelete")
        Me.mnRowDelete.Tag = ""
        '
        'mnLine2
        '
        resources.ApplyResources(Me.mnLine2, "mnLine2")
        Me.mnLine2.BackColor = System.Drawing.Color.LightGray
        Me.mnLine2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.mnLine2.Name = "mnLine2"
        '
        'tpScanner
        '
        resources.ApplyResources(Me.tpScanner, "tpScanner")
        Me.tpScanner.Controls.Add(Me.PanelScannBody)
        Me.tpScanner.Controls.Add(Me.ScannerMenuStrip)
        Me.tpScanner.Name = "tpScanner"
        Me.tpScanner.Tag = "tab2"
        Me.tpScanner.UseVisualStyleBackColor = True
        Me.tpScanner.UseWaitCursor = True
        '
        'PanelScannBody
        '
        Me.PanelScannBody.Controls.Add(Me.WebBrowser1)
        Me.PanelScannBody.Controls.Add(Me.PanelScannTop)
        resources.ApplyResources(Me.PanelScannBody, "PanelScannBody")
        Me.PanelScannBody.Name = "PanelScannBody"
        Me.PanelScannBody.UseWaitCursor = True
        '
        'WebBrowser1
        '
        resources.ApplyResources(Me.WebBrowser1, "WebBrowser1")
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'PanelScannTop
        '
        Me.PanelScannTop.BackgroundImage = My.Resources.Resources.skin_exHeader1
        Me.PanelScannTop.Controls.Add(Me.PicBrandLogo3)
        resources.ApplyResources(Me.PanelScannTop, "PanelScannTop")
        Me.PanelScannTop.Name = "PanelScannTop"
        Me.PanelScannTop.UseWaitCursor = True
        '
        'PicBrandLogo3
        '
        resources.ApplyResources(Me.PicBrandLogo3, "PicBrandLogo3")
        Me.PicBrandLogo3.Name = "PicBrandLogo3"
        Me.PicBrandLogo3.TabStop = False
        Me.PicBrandLogo3.UseWaitCursor = True
        '
        'ScannerMenuStrip
        '
        resources.ApplyResources(Me.ScannerMenuStrip, "ScannerMenuStrip")
        Me.ScannerMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ScannerMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsScConfBack, Me.tsScConfForeward, Me.tsScConf1, Me.ToolStripMenuItem7, Me.tsScConf2, Me.TsLoadFromFile, Me.TsLoadFromScanner, Me.ToolStripMenuItem8, Me.tsScConf3, Me.TsSaveToFileTool, Me.TsSendToScanner, Me.tsSendToScannerSplit, Me.tsScConPrint, Me.TsPrint, Me.ToolStripMenuItem10})
        Me.ScannerMenuStrip.Name = "ScannerMenuStrip"
        Me.ScannerMenuStrip.Tag = "section.ConScanner[rt]"
        Me.ScannerMenuStrip.UseWaitCursor = True
        '
        'tsScConfBack
        '
        Me.tsScConfBack.Image = My.Resources.Resources.pfeil_links
        Me.tsScConfBack.Name = "tsScConfBack"
        resources.ApplyResources(Me.tsScConfBack, "tsScConfBack")
        Me.tsScConfBack.Tag = ""
        '
        'tsScConfForeward
        '
        Me.tsScConfForeward.Image = My.Resources.Resources.cffilter_run
        Me.tsScConfForeward.Name = "tsScConfForeward"
        resources.ApplyResources(Me.tsScConfForeward, "tsScConfForeward")
        Me.tsScConfForeward.Tag = ""
        '
        'tsScConf1
        '
        Me.tsScConf1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKParam, Me.mnKTest})
        Me.tsScConf1.Name = "tsScConf1"
        resources.ApplyResources(Me.tsScConf1, "tsScConf1")
        Me.tsScConf1.Tag = "cf[rt]"
        '
        'mnKParam
        '
        Me.mnKParam.Name = "mnKParam"
        resources.ApplyResources(Me.mnKParam, "mnKParam")
        Me.mnKParam.Tag = "cf.param[rt]"
        '
        'mnKTest
        '
        Me.mnKTest.Name = "mnKTest"
        resources.ApplyResources(Me.mnKTest, "mnKTest")
        Me.mnKTest.Tag = "cf.test[rt]"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'tsScConf2
        '
        Me.tsScConf2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKLoadFromSc, Me.mnKLoadFromProfil})
        resources.ApplyResources(Me.tsScConf2, "tsScConf2")
        Me.tsScConf2.Name = "tsScConf2"
        Me.tsScConf2.Tag = "cfl[rt]"
        '
        'mnKLoadFromSc
        '
        Me.mnKLoadFromSc.Name = "mnKLoadFromSc"
        resources.ApplyResources(Me.mnKLoadFromSc, "mnKLoadFromSc")
        Me.mnKLoadFromSc.Tag = "cf.receive[rt]"
        '
        'mnKLoadFromProfil
        '
        Me.mnKLoadFromProfil.Name = "mnKLoadFromProfil"
        resources.ApplyResources(Me.mnKLoadFromProfil, "mnKLoadFromProfil")
        Me.mnKLoadFromProfil.Tag = "cf.load[rt]"
        '
        'TsLoadFromFile
        '
        Me.TsLoadFromFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsLoadFromFile.Image = My.Resources.Resources.ic_unarchive_black_24dp_1x
        Me.TsLoadFromFile.Name = "TsLoadFromFile"
        resources.ApplyResources(Me.TsLoadFromFile, "TsLoadFromFile")
        Me.TsLoadFromFile.Tag = "cf.loadsymbol[rt]"
        '
        'TsLoadFromScanner
        '
        Me.TsLoadFromScanner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsLoadFromScanner.Name = "TsLoadFromScanner"
        resources.ApplyResources(Me.TsLoadFromScanner, "TsLoadFromScanner")
        Me.TsLoadFromScanner.Tag = "cf.receivesymbol[rt]"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'tsScConf3
        '
        Me.tsScConf3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKSend, Me.mnKSave})
        resources.ApplyResources(Me.tsScConf3, "tsScConf3")
        Me.tsScConf3.Name = "tsScConf3"
        Me.tsScConf3.Tag = "cfs"
        '
        'mnKSend
        '
        Me.mnKSend.Name = "mnKSend"
        resources.ApplyResources(Me.mnKSend, "mnKSend")
        Me.mnKSend.Tag = "cf.send"
        '
        'mnKSave
        '
        Me.mnKSave.Name = "mnKSave"
        resources.ApplyResources(Me.mnKSave, "mnKSave")
        Me.mnKSave.Tag = "cf.save"
        '
        'TsSaveToFileTool
        '
        Me.TsSaveToFileTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsSaveToFileTool.Image = My.Resources.Resources.ic_save_black_24dp_1x
        Me.TsSaveToFileTool.Name = "TsSaveToFileTool"
        resources.ApplyResources(Me.TsSaveToFileTool, "TsSaveToFileTool")
        Me.TsSaveToFileTool.Tag = "cf.savesymbol"
        '
        'TsSendToScanner
        '
        Me.TsSendToScanner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsSendToScanner.Name = "TsSendToScanner"
        resources.ApplyResources(Me.TsSendToScanner, "TsSendToScanner")
        Me.TsSendToScanner.Tag = "cf.sendsymbol"
        '
        'tsSendToScannerSplit
        '
        Me.tsSendToScannerSplit.Name = "tsSendToScannerSplit"
        resources.ApplyResources(Me.tsSendToScannerSplit, "tsSendToScannerSplit")
        '
        'tsScConPrint
        '
        resources.ApplyResources(Me.tsScConPrint, "tsScConPrint")
        Me.tsScConPrint.Name = "tsScConPrint"
        Me.tsScConPrint.Tag = "cfp[rt]"
        '
        'TsPrint
        '
        Me.TsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsPrint.Image = My.Resources.Resources.ic_print_black_24dp_1x1
        Me.TsPrint.Name = "TsPrint"
        resources.ApplyResources(Me.TsPrint, "TsPrint")
        Me.TsPrint.Tag = "cfpsymbol[rt]"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'tpConfig
        '
        Me.tpConfig.Controls.Add(Me.PanelProfContainer)
        Me.tpConfig.Controls.Add(Me.PanelProfTop)
        Me.tpConfig.Controls.Add(Me.ProfilConfigMenuStrip)
        resources.ApplyResources(Me.tpConfig, "tpConfig")
        Me.tpConfig.Name = "tpConfig"
        Me.tpConfig.Tag = "tab3"
        Me.tpConfig.UseVisualStyleBackColor = True
        Me.tpConfig.UseWaitCursor = True
        '
        'PanelProfContainer
        '
        resources.ApplyResources(Me.PanelProfContainer, "PanelProfContainer")
        Me.PanelProfContainer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelProfContainer.Controls.Add(Me.PanelProfBody)
        Me.PanelProfContainer.Controls.Add(Me.PanelProfTree)
        Me.PanelProfContainer.Name = "PanelProfContainer"
        Me.PanelProfContainer.UseWaitCursor = True
        '
        'PanelProfBody
        '
        resources.ApplyResources(Me.PanelProfBody, "PanelProfBody")
        Me.PanelProfBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelProfBody.BackgroundImage = My.Resources.Resources.config_bg
        Me.PanelProfBody.Name = "PanelProfBody"
        Me.PanelProfBody.UseWaitCursor = True
        '
        'PanelProfTree
        '
        resources.ApplyResources(Me.PanelProfTree, "PanelProfTree")
        Me.PanelProfTree.Name = "PanelProfTree"
        Me.PanelProfTree.UseWaitCursor = True
        '
        'PanelProfTop
        '
        Me.PanelProfTop.BackgroundImage = My.Resources.Resources.skin_exHeader1
        Me.PanelProfTop.Controls.Add(Me.PicBrandLogo2)
        resources.ApplyResources(Me.PanelProfTop, "PanelProfTop")
        Me.PanelProfTop.Name = "PanelProfTop"
        Me.PanelProfTop.UseWaitCursor = True
        '
        'PicBrandLogo2
        '
        resources.ApplyResources(Me.PicBrandLogo2, "PicBrandLogo2")
        Me.PicBrandLogo2.Name = "PicBrandLogo2"
        Me.PicBrandLogo2.TabStop = False
        Me.PicBrandLogo2.UseWaitCursor = True
        '
        'ProfilConfigMenuStrip
        '
        Me.ProfilConfigMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ProfilConfigMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPc1})
        resources.ApplyResources(Me.ProfilConfigMenuStrip, "ProfilConfigMenuStrip")
        Me.ProfilConfigMenuStrip.Name = "ProfilConfigMenuStrip"
        Me.ProfilConfigMenuStrip.Tag = "section.ConProfile"
        Me.ProfilConfigMenuStrip.UseWaitCursor = True
        '
        'tsPc1
        '
        Me.tsPc1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnKProfileNew, Me.mnKProfileLoad, Me.mnKProfileSave, Me.mnKProfileSaveAs, Me.mnKProfileExport, Me.mnKProfileImport, Me.mnKProfileDelete, Me.ToolStripMenuItem6, Me.mnKProfileEnd})
        Me.tsPc1.Name = "tsPc1"
        resources.ApplyResources(Me.tsPc1, "tsPc1")
        Me.tsPc1.Tag = "pf"
        '
        'mnKProfileNew
        '
        Me.mnKProfileNew.Name = "mnKProfileNew"
        resources.ApplyResources(Me.mnKProfileNew, "mnKProfileNew")
        Me.mnKProfileNew.Tag = "pf.new"
        '
        'mnKProfileLoad
        '
        Me.mnKProfileLoad.Name = "mnKProfileLoad"
        resources.ApplyResources(Me.mnKProfileLoad, "mnKProfileLoad")
        Me.mnKProfileLoad.Tag = "pf.load"
        '
        'mnKProfileSave
        '
        Me.mnKProfileSave.Name = "mnKProfileSave"
        resources.ApplyResources(Me.mnKProfileSave, "mnKProfileSave")
        Me.mnKProfileSave.Tag = "pf.save"
        '
        'mnKProfileSaveAs
        '
        Me.mnKProfileSaveAs.Name = "mnKProfileSaveAs"
        resources.ApplyResources(Me.mnKProfileSaveAs, "mnKProfileSaveAs")
        Me.mnKProfileSaveAs.Tag = "pf.saveas"
        '
        'mnKProfileExport
        '
        Me.mnKProfileExport.Name = "mnKProfileExport"
        resources.ApplyResources(Me.mnKProfileExport, "mnKProfileExport")
        Me.mnKProfileExport.Tag = "pf.export"
        '
        'mnKProfileImport
        '
        Me.mnKProfileImport.Name = "mnKProfileImport"
        resources.ApplyResources(Me.mnKProfileImport, "mnKProfileImport")
        Me.mnKProfileImport.Tag = "pf.import"
        '
        'mnKProfileDelete
        '
        Me.mnKProfileDelete.Name = "mnKProfileDelete"
        resources.ApplyResources(Me.mnKProfileDelete, "mnKProfileDelete")
        Me.mnKProfileDelete.Tag = "pf.delete"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'mnKProfileEnd
        '
        Me.mnKProfileEnd.Name = "mnKProfileEnd"
        resources.ApplyResources(Me.mnKProfileEnd, "mnKProfileEnd")
        Me.mnKProfileEnd.Tag = "end"
        '
        'sbProgress
        '
        Me.sbProgress.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.sbProgress, "sbProgress")
        Me.sbProgress.Name = "sbProgress"
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnVVar})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        resources.ApplyResources(Me.AnsichtToolStripMenuItem, "AnsichtToolStripMenuItem")
        '
        'mnVVar
        '
        Me.mnVVar.Name = "mnVVar"
        resources.ApplyResources(Me.mnVVar, "mnVVar")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.cmSystemTray
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        '
        'cmSystemTray
        '
        Me.cmSystemTray.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmSystemTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsTrayMaximize, Me.tsTrayPoll, Me.tsTrayEnd})
        Me.cmSystemTray.Name = "cmSystemTray"
        resources.ApplyResources(Me.cmSystemTray, "cmSystemTray")
        '
        'tsTrayMaximize
        '
        Me.tsTrayMaximize.Name = "tsTrayMaximize"
        resources.ApplyResources(Me.tsTrayMaximize, "tsTrayMaximize")
        '
        'tsTrayPoll
        '
        Me.tsTrayPoll.CheckOnClick = True
        Me.tsTrayPoll.Name = "tsTrayPoll"
        resources.ApplyResources(Me.tsTrayPoll, "tsTrayPoll")
        '
        'tsTrayEnd
        '
        Me.tsTrayEnd.Name = "tsTrayEnd"
        resources.ApplyResources(Me.tsTrayEnd, "tsTrayEnd")
        '
        'NotifyTimer
        '
        Me.NotifyTimer.Interval = 300
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miInsertVariable, Me.miCloseApp})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'miInsertVariable
        '
        Me.miInsertVariable.Name = "miInsertVariable"
        resources.ApplyResources(Me.miInsertVariable, "miInsertVariable")
        '
        'miCloseApp
        '
        Me.miCloseApp.Name = "miCloseApp"
        resources.ApplyResources(Me.miCloseApp, "miCloseApp")
        '
        'pollTimer
        '
        Me.pollTimer.Interval = 2000
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Image = My.Resources.Resources.pfeil
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.Image = My.Resources.Resources.save16x16
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LL
        '
        Me.LL.AutoPrinterSettingsStream = Nothing
        Me.LL.AutoProjectStream = Nothing
        Me.LL.DataBindingMode = CType(3, combit.ListLabel23.DataBindingMode)
        Me.LL.DrilldownAvailable = True
        Me.LL.EMFResolution = 100
        Me.LL.FileRepository = Nothing
        Me.LL.LicensingInfo = "<LICENSING_INFO>"
        Me.LL.LockNextChar = ChrW(8288)
        Me.LL.MaxRTFVersion = 65280
        Me.LL.PhantomSpace = ChrW(8203)
        Me.LL.PreviewControl = Nothing
        Me.LL.Unit = CType(5, combit.ListLabel23.LlUnits)
        Me.LL.UseHardwareCopiesForLabels = False
        Me.LL.UseTableSchemaForDesignMode = False
        '
        'IconsImageList
        '
        Me.IconsImageList.ImageStream = CType(resources.GetObject("IconsImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconsImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconsImageList.Images.SetKeyName(0, "cffilter_run.gif")
        Me.IconsImageList.Images.SetKeyName(1, "media_play_orange.png")
        Me.IconsImageList.Images.SetKeyName(2, "nav_redo_green.png")
        Me.IconsImageList.Images.SetKeyName(3, "nav_right_green.png")
        Me.IconsImageList.Images.SetKeyName(4, "nav_refresh_green.png")
        Me.IconsImageList.Images.SetKeyName(5, "gear_edit.png")
        Me.IconsImageList.Images.SetKeyName(6, "gear_add.png")
        Me.IconsImageList.Images.SetKeyName(7, "column.png")
        Me.IconsImageList.Images.SetKeyName(8, "data_view.png")
        Me.IconsImageList.Images.SetKeyName(9, "")
        Me.IconsImageList.Images.SetKeyName(10, "")
        Me.IconsImageList.Images.SetKeyName(11, "")
        Me.IconsImageList.Images.SetKeyName(12, "")
        Me.IconsImageList.Images.SetKeyName(13, "")
        Me.IconsImageList.Images.SetKeyName(14, "")
        Me.IconsImageList.Images.SetKeyName(15, "")
        Me.IconsImageList.Images.SetKeyName(16, "")
        Me.IconsImageList.Images.SetKeyName(17, "")
        Me.IconsImageList.Images.SetKeyName(18, "")
        Me.IconsImageList.Images.SetKeyName(19, "")
        Me.IconsImageList.Images.SetKeyName(20, "")
        Me.IconsImageList.Images.SetKeyName(21, "")
        Me.IconsImageList.Images.SetKeyName(22, "")
        Me.IconsImageList.Images.SetKeyName(23, "")
        Me.IconsImageList.Images.SetKeyName(24, "")
        Me.IconsImageList.Images.SetKeyName(25, "")
        Me.IconsImageList.Images.SetKeyName(26, "cloud.png")
        '
        'StateImageList
        '
        Me.StateImageList.ImageStream = CType(resources.GetObject("StateImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StateImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StateImageList.Images.SetKeyName(0, "")
        Me.StateImageList.Images.SetKeyName(1, "")
        Me.StateImageList.Images.SetKeyName(2, "")
        Me.StateImageList.Images.SetKeyName(3, "")
        Me.StateImageList.Images.SetKeyName(4, "")
        Me.StateImageList.Images.SetKeyName(5, "")
        Me.StateImageList.Images.SetKeyName(6, "")
        Me.StateImageList.Images.SetKeyName(7, "")
        Me.StateImageList.Images.SetKeyName(8, "")
        Me.StateImageList.Images.SetKeyName(9, "")
        Me.StateImageList.Images.SetKeyName(10, "")
        Me.StateImageList.Images.SetKeyName(11, "")
        Me.StateImageList.Images.SetKeyName(12, "")
        Me.StateImageList.Images.SetKeyName(13, "")
        Me.StateImageList.Images.SetKeyName(14, "")
        Me.StateImageList.Images.SetKeyName(15, "")
        Me.StateImageList.Images.SetKeyName(16, "")
        Me.StateImageList.Images.SetKeyName(17, "")
        Me.StateImageList.Images.SetKeyName(18, "")
        Me.StateImageList.Images.SetKeyName(19, "")
        Me.StateImageList.Images.SetKeyName(20, "")
        Me.StateImageList.Images.SetKeyName(21, "")
        Me.StateImageList.Images.SetKeyName(22, "")
        Me.StateImageList.Images.SetKeyName(23, "")
        '
        'fMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.KommuMenuStrip
        Me.Name = "fMain"
        Me.Tag = "900; 490"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpKommunikation.ResumeLayout(False)
        Me.tpKommunikation.PerformLayout()
        Me.pnKommBody.ResumeLayout(False)
        Me.pnExtendedView.ResumeLayout(False)
        Me.pnExActions.ResumeLayout(False)
        Me.pnExA2.ResumeLayout(False)
        Me.pnExA2.PerformLayout()
        Me.pnExProfile.ResumeLayout(False)
        Me.pnExP1.ResumeLayout(False)
        Me.pnExP1.PerformLayout()
        Me.pnExDevice.ResumeLayout(False)
        Me.pnExDev1.ResumeLayout(False)
        Me.pnExDev1.PerformLayout()
        Me.PanelKommTop.ResumeLayout(False)
        CType(Me.picBrandLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KommuMenuStrip.ResumeLayout(False)
        Me.KommuMenuStrip.PerformLayout()
        Me.tpScanner.ResumeLayout(False)
        Me.tpScanner.PerformLayout()
        Me.PanelScannBody.ResumeLayout(False)
        Me.PanelScannTop.ResumeLayout(False)
        CType(Me.PicBrandLogo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ScannerMenuStrip.ResumeLayout(False)
        Me.ScannerMenuStrip.PerformLayout()
        Me.tpConfig.ResumeLayout(False)
        Me.tpConfig.PerformLayout()
        Me.PanelProfContainer.ResumeLayout(False)
        Me.PanelProfTop.ResumeLayout(False)
        CType(Me.PicBrandLogo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProfilConfigMenuStrip.ResumeLayout(False)
        Me.ProfilConfigMenuStrip.PerformLayout()
        Me.cmSystemTray.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
