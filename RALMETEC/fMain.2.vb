' Startup and configuration wiring for the main window. main_Start runs first and prepares shared
' state: the machine fingerprints, global configuration, language, an optional splash, the proxy,
' an update check and a write-rights check; its Boolean result decides whether startup continues.
' init_Form then loads a profile, retrying through a prompt until one loads or the user declines,
' and builds the scanner panel, the settings pages and the branding. init_TreeView builds the
' settings tree, whose node tags match the names that init_SubForm registers, so selecting a node
' opens the matching page. init_Controls copies profile flags into the tree's checkboxes, and
' write_treeViewChanges copies them back.
Imports System.IO
Imports System.Resources
Imports System.Reflection
Imports System.Diagnostics
Imports System.ServiceModel.Description
Imports IWR_ALLG_WIN

Partial Public Class fMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the generator whose two Value() results become the old and current fingerprints in
    ''' main_Start.
    ''' </summary>
    Private WithEvents fp As FingerPrint
    Private WithEvents webDoc As System.Windows.Forms.HtmlDocument


    ''' <summary>
    ''' Needs appConf, licence, translate and the profile loader to be ready, so it has to run after
    ''' main_Start has succeeded.
    ''' </summary>
    Private Sub init_Form()
        ralmetec.iGoButton = My.Resources.goStart

        If ralmetec.bDebugging = True Then
            logmanager.setLoggingLevel(logger, Logging.IWRLogManager.LOGLEVEL_DEBUG)
        End If
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Form")

        ralmetec.Icon = Icon
        mySender.pLL = LL
        mySender.pWinHandle = Me.Handle

        ' A saved Left beyond the primary screen's width is reset to 50. With a 1920-pixel screen
        ' and a saved Left of 2500, the form opens at Left 50. Only the horizontal position is
        ' checked.
        If appConf.pFormLocation.IsEmpty = False Then
            Me.Location = appConf.pFormLocation
            If Screen.PrimaryScreen.Bounds.Width < Me.Left Then
                Me.Left = 50
            End If
        Else
            Me.Location = New System.Drawing.Point(10, 10)
        End If

        mnProfileAutoStart.Checked = IWR_ALLG_WIN.IWR_WIN.Allg.CheckAutostart()

        menu_saveInDictionary()

        ' Dictionary mit Form-Objekten fr die Subforms belegen
        ucCfFields = New uc_DE_Fields()
        ' Each page is created before the profile loads, but is added to the settings panel only
        ' after a profile loads successfully.
        ucCfLookup = New uc_DE_Lookup()
        ucCfImport = New uc_DE_Import()
        ucCfHID = New uc_DE_ManEntry()
        ucCfFile = New uc_DS_File()
        ucCfExcel = New uc_DS_Excel()
        ucCfKeyboard = New uc_DS_Keyboard()
        ucCfMail = New uc_DS_Mail()
        ucCfFtp = New uc_DS_Ftp()
        ucCfIdentCloud = New uc_DS_IdentCloud()
        ucCfWeb = New uc_DS_Web()
        ucCfDB = New uc_DS_DB
        ucCfPrint = New uc_DS_Print
        ucCfSkin = New uc_EB_Skin()
        ucCfMenu = New uc_EB_Menu()
        ucCfDropbox = New uc_EX_Dropbox()
        ucCfSync = New uc_EX_Sync()
        ucCfNbAction = New uc_NB_Action()
        ucCfNbTime = New uc_NB_Time()

        ucScanner = New uc_Set_Scanner
        pnExDev2.Controls.Add(ucScanner)
        ucScanner.Dock = DockStyle.Fill
        AddHandler ucScanner.Ev_ScannerChanged, AddressOf ScannerChanged
        AddHandler ucScanner.Ev_PortChanged, AddressOf PortChanged

        ' The loop repeats until a profile loads or the user declines. Answering Yes calls
        ' Choose_Profile; if it returns False, the loop tries loadProfile again. Answering No
        ' closes the form and leaves bInitStart False, which skips the whole setup block below.
        Dim bInitStart As Boolean
        Do
            bInitStart = loadProfile(ralmetec.sProfile)
            ' Kein Profil oder Fehler beim Laden"

            If bInitStart = False Then
                Beep()
                If IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_NoStart"), ralmetec.sAppName, vbCrLf, ralmetec.sLastError), MsgBoxStyle.YesNo, "Meldung", "", "", False) = MsgBoxResult.Yes Then
                    bInitStart = Choose_Profile()
                Else
                    Me.Close()
                    Exit Do
                End If
            End If
        Loop Until bInitStart = True

        If bInitStart = True Then
            ucScanner.init_UC()
            ' The combo can only take the profile's scanner after init_UC has run, so these two
            ' lines must stay in this order.
            ucScanner.cboScanner.SelectedValue = profile.sScanner

            ' The names registered here must match the Tag strings given in init_TreeView, because
            ' treeView_AfterSelect opens pages by tag.
            init_SubForm("DE_FIELDS", ucCfFields)
            init_SubForm("DE_LOOKUP", ucCfLookup)
            init_SubForm("DE_IMPORT", ucCfImport)
            init_SubForm("DE_HID", ucCfHID)

            init_SubForm("DS_FILE", ucCfFile)
            init_SubForm("DS_EXCEL", ucCfExcel)
            init_SubForm("DS_KEYBOARD", ucCfKeyboard)
            init_SubForm("DS_MAIL", ucCfMail)
            init_SubForm("DS_FTP", ucCfFtp)
            init_SubForm("DS_WEB", ucCfWeb)
            init_SubForm("DS_DB", ucCfDB)
            init_SubForm("DS_PRINT", ucCfPrint)

            init_SubForm("DS_IDENTCLOUD", ucCfIdentCloud)

            init_SubForm("EB_SKIN", ucCfSkin)
            init_SubForm("EB_MENU", ucCfMenu)

            init_SubForm("NB_ACTION", ucCfNbAction)
            init_SubForm("NB_TIME", ucCfNbTime)
            init_SubForm("EX_DROPBOX", ucCfDropbox)
            init_SubForm("EX_SYNC", ucCfSync)

            ' Branding files are read from a relative "brand" folder. The whole block depends on
            ' the header image existing. Empty logo, icon or go-button names leave the defaults in
            ' place.
            If licence.bBranding = True Then
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SET BRANDING")
                If File.Exists("brand\" & licence.sBrandImageHeader) Then
                    PanelKommTop.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageHeader)
                    PanelScannTop.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageHeader)
                    PanelProfTop.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageHeader)
                    If licence.sBrandImageLogo <> String.Empty Then
                        picBrandLogo.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageLogo)
                        picBrandLogo.Width = picBrandLogo.BackgroundImage.Width
                        picBrandLogo.Visible = True

                        PicBrandLogo2.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageLogo)
                        PicBrandLogo2.Width = PicBrandLogo2.BackgroundImage.Width
                        PicBrandLogo2.Visible = True

                        PicBrandLogo3.BackgroundImage = System.Drawing.Image.FromFile("brand\" & licence.sBrandImageLogo)
                        PicBrandLogo3.Width = PicBrandLogo2.BackgroundImage.Width
                        PicBrandLogo3.Visible = True
                    End If
                    If licence.sBrandImageIcon <> String.Empty Then
                        Icon = New Icon("brand\" & licence.sBrandImageIcon)
                        ralmetec.Icon = Icon
                    End If
                    If licence.sBrandGoButton <> String.Empty Then
                        If System.IO.File.Exists("brand\" & licence.sBrandGoButton) Then
                            ralmetec.iGoButton = System.Drawing.Image.FromFile("brand\" & licence.sBrandGoButton)
                            picGo.Image = ralmetec.iGoButton
                        End If
                    End If
                    ' Docking the go button on the left and the logos on the right reverses the
                    ' default layout.
                    If licence.bBrandGoButtonLeft = True Then
                        picGo.Dock = DockStyle.Left
                        picBrandLogo.Dock = DockStyle.Right
                        PicBrandLogo2.Dock = DockStyle.Right
                        PicBrandLogo3.Dock = DockStyle.Right
                    End If
                End If

            End If
            Dim t As New ToolTip()
            ' The delays are in milliseconds: hide after 5 s, appear after 0.1 s, and reshow after
            ' 0.5 s.
            t.AutoPopDelay = 5000
            t.InitialDelay = 100
            t.ReshowDelay = 500
            t.ShowAlways = True
            t.SetToolTip(ucScanner.DevMgPictureBox, translate.GetString("fMain_Tooltip5"))
            t.SetToolTip(picGo, translate.GetString("fMain_Tooltip6"))

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SET NOFIY ICON")
            ' icNotifyPoll is the tray icon for polling mode; icNotifyMax keeps the window's icon,
            ' which may be the branded one set above.
            icNotifyPoll = New Icon(ralmetec.sPathProg & "\images\ralmetec_16_32_48_run.ico")
            icNotifyMax = Icon

            Dim strTooltip As String = ralmetec.sAppName & " / " & ralmetec.sProfile
            ' NotifyIcon text is limited to 63 characters and raises an error beyond that. A
            ' 40-character app name plus " / " plus a 30-character profile name gives 73
            ' characters, which is cut to the first 63.
            If strTooltip.Length > 63 Then
                strTooltip = strTooltip.Substring(0, 63)
            End If
            NotifyIcon1.Text = strTooltip
            NotifyIcon1.Icon = icNotifyMax
            NotifyIcon1.Visible = True
            'View/Panel Kommunikation

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SET LISTVIEW")
            ' The order in which images are added fixes their indexes 0 to 3 for the scan list's
            ' items.
            Dim imgEntryList As New ImageList
            imgEntryList.Images.Add(My.Resources.pfeil)
            imgEntryList.Images.Add(My.Resources.save16x16)
            imgEntryList.Images.Add(My.Resources.baseline_report_problem_black_24dp)
            imgEntryList.Images.Add(My.Resources.baseline_report_problem_red_24dp)
            ListViewScans.SmallImageList = imgEntryList

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SHOW_SKIN")
            ' In the minimized case the skin is not shown here; Minimize_Screen handles the window
            ' at the end instead.
            If appConf.pFormMinimiert = False Then
                show_Skin(True)
            End If
            mnVExtended.Checked = profile.viewSkin = "ext"
            If appConf.pFormSize.IsEmpty = False Then
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SET FORM LOCATION")
                If Me.Size.Width > 0 Then
                    Me.Size = appConf.pFormSize
                End If
            End If

            ' Polling starts before the window is minimized, so the tray state is set only after
            ' polling is running.
            If ralmetec.bPollingBetrieb = True Then
                startStoppPoll(True)
            End If
            If appConf.pFormMinimiert = True Then
                Minimize_Screen(True)
            End If

        End If
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Form END")
    End Sub

    Private Sub init_Controls()
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Controls")

        Dim sFields As String = ""

        ' Clearing both scan tables means the new profile starts with no scans carried over from
        ' the previous one.
        ralmetec.act_dtScans = Nothing
        ralmetec.last_dtScans = Nothing

        With profile
            Dim appText As String = ""
            If ralmetec.bVersionRuntime = True Then appText = "Runtime"
            Me.Text = ralmetec.sAppName & " V8 " & appText & " Profile:" & profile.sProfileName

            ucScanner.cboPorts.Text = scDevice.sPort
            ucScanner.cboScanner.SelectedValue = .sScanner

            Dim strTooltip As String = ralmetec.sAppName & " Profile:" & ralmetec.sProfile
            If strTooltip.Length > 63 Then
                strTooltip = strTooltip.Substring(0, 63)
            End If
            NotifyIcon1.Text = strTooltip

            objTreeNode2_1.Checked = profile.FileEnabled
            objTreeNode2_2.Checked = profile.ExcelEnabled
            objTreeNode2_3.Checked = profile.dbEnabled
            objTreeNode2_4.Checked = profile.KeyboardEnabled
            objTreeNode2_5.Checked = profile.MailEnabled
            objTreeNode2_6.Checked = profile.FtpEnabled
            objTreeNode2_7.Checked = profile.WebEnabled
            objTreeNode2_8.Checked = profile.PrintEnabled
            objTreeNode2_9.Checked = profile.cloudEnabled

            objTreeNode1_2.Checked = profile.lkEnabled
            objTreeNode1_5.Checked = profile.soScanLog
            objTreeNode3_1.Checked = profile.nbActionEnabled

            ' Each non-empty field property is pipe-separated, and its second segment becomes a
            ' column header. Entries like "1|Article|x" and "2|Qty|y" build "|Article|Qty", and
            ' the leading pipe is then removed to give "Article|Qty".
            For i As Integer = 0 To .FieldCount - 1
                If .FieldPropertyString(i) <> "" Then
                    Dim split() As String = .FieldPropertyString(i).Split("|"c)
                    sFields += "|" & split(1).Trim
                End If
            Next
            If sFields.Length > 0 Then
                sFields = sFields.Substring(1)
            End If
        End With

        ' create_listview receives the current list and returns the one to use, so the field is
        ' reassigned.
        ListViewScans = RalmetecV8.Design.create_listview(ListViewScans, sFields)
        ListViewPoll = RalmetecV8.Design.create_listview(ListViewPoll, "Port|Action")

        ' The go button is shown if any of its read, save or delete actions is enabled in the
        ' profile.
        If profile.viewGoRead Or profile.viewGoSave Or profile.viewGoDel Then
            picGo.Visible = True
        Else
            picGo.Visible = False
        End If

        ' MDI-Menleiste einstellen ---------------------------------------------
        setMenu()

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Controls END")
    End Sub

    ''' <summary>
    ''' Uppercasing the name makes the hashtable key match the uppercase tags in the tree. Pages
    ''' start hidden and fill the panel; open_Child decides which one shows.
    ''' </summary>
    Private Sub init_SubForm(strName As String, uc As Control)
        Dim formName As String = strName.ToUpper
        uc.Name = formName
        uc.Visible = False
        PanelProfBody.Controls.Add(uc)
        uc.Dock = DockStyle.Fill
        RalmetecV8.Allg.add_ToHashtable(formName, uc)

    End Sub
    Sub init_TreeView()
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Treeview")

        ' The tree is created from StateImageList, which supplies its checkbox state images;
        ' IconsImageList supplies the node icons.
        m_ctlTriStateTreeView = New TriStateTreeView(Me.StateImageList)

        ' Assign an ImageList to a TriStateTreeView that already has checkboxes
        m_ctlTriStateTreeView.ImageList = IconsImageList

        PanelProfTree.Controls.Add(m_ctlTriStateTreeView)

        AddHandler m_ctlTriStateTreeView.AfterSelect, AddressOf treeView_AfterSelect

        With m_ctlTriStateTreeView

            .SuspendLayout()

            .Dock = DockStyle.Left
            ' The fixed width of 1000, combined with left docking, lets long node texts show
            ' without clipping inside the panel.
            .Width = 1000
            .Height = PanelProfTree.Height
            .BorderStyle = BorderStyle.None

            ' Add nodes.
            ' .AddTreeNode(parent, text, imgIndex, tag)
            objTreeNodeRoot = .AddTreeNode(m_ctlTriStateTreeView.Nodes, translate.GetString("fMain_Treeview1"), 0, 0, "") ' DOKU


            ' make tree
            objTreeNode1 = .AddTreeNode(objTreeNodeRoot.Nodes, translate.GetString("fMain_Treeview2"), 2, 0, "")
            objTreeNode2 = .AddTreeNode(objTreeNodeRoot.Nodes, translate.GetString("fMain_Treeview3"), 3, 0, "")
            objTreeNode3 = .AddTreeNode(objTreeNodeRoot.Nodes, translate.GetString("fMain_Treeview4"), 4, 0, "")
            objTreeNode4 = .AddTreeNode(objTreeNodeRoot.Nodes, translate.GetString("fMain_Treeview5"), 5, 0, "")
            objTreeNode5 = .AddTreeNode(objTreeNodeRoot.Nodes, translate.GetString("fMain_Treeview33"), 6, 0, "")

            ' Nodes created with a 1 in the fourth argument are exactly those whose checked state
            ' init_Controls and write_treeViewChanges map to profile flags. An empty tag, as on
            ' the category nodes and objTreeNode1_5, means selecting the node opens no page.
            objTreeNode1_1 = .AddTreeNode(objTreeNode1.Nodes, translate.GetString("fMain_Treeview6"), 7, 0, "DE_FIELDS")
            objTreeNode1_2 = .AddTreeNode(objTreeNode1.Nodes, translate.GetString("fMain_Treeview7"), 8, 1, "DE_LOOKUP")
            objTreeNode1_4 = .AddTreeNode(objTreeNode1.Nodes, translate.GetString("fMain_Treeview9"), 10, 0, "DE_IMPORT")
            objTreeNode1_5 = .AddTreeNode(objTreeNode1.Nodes, translate.GetString("fMain_Treeview10"), 11, 1, "")

            objTreeNode2_1 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview11"), 12, 1, "DS_FILE")
            objTreeNode2_2 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview12"), 13, 1, "DS_EXCEL")
            objTreeNode2_3 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview13"), 14, 1, "DS_DB")
            objTreeNode2_4 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview14"), 15, 1, "DS_KEYBOARD")
            objTreeNode2_5 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview15"), 16, 1, "DS_MAIL")
            objTreeNode2_6 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview16"), 17, 1, "DS_FTP")
            objTreeNode2_7 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview17"), 18, 1, "DS_WEB")
            objTreeNode2_8 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview18"), 19, 1, "DS_PRINT")
            objTreeNode2_9 = .AddTreeNode(objTreeNode2.Nodes, translate.GetString("fMain_Treeview34"), 26, 1, "DS_IDENTCLOUD")

            objTreeNode3_1 = .AddTreeNode(objTreeNode3.Nodes, translate.GetString("fMain_Treeview19"), 20, 1, "NB_ACTION")
            objTreeNode3_2 = .AddTreeNode(objTreeNode3.Nodes, translate.GetString("fMain_Treeview20"), 21, 0, "NB_TIME")

            objTreeNode4_1 = .AddTreeNode(objTreeNode4.Nodes, translate.GetString("fMain_Treeview21"), 22, 0, "EB_SKIN")
            objTreeNode4_2 = .AddTreeNode(objTreeNode4.Nodes, translate.GetString("fMain_Treeview22"), 23, 0, "EB_MENU")
            objTreeNode4_3 = .AddTreeNode(objTreeNode4.Nodes, translate.GetString("fMain_Treeview8"), 9, 0, "DE_HID")

            objTreeNode5_1 = .AddTreeNode(objTreeNode5.Nodes, translate.GetString("fMain_Treeview31"), 24, 0, "EX_DROPBOX")
            objTreeNode5_2 = .AddTreeNode(objTreeNode5.Nodes, translate.GetString("fMain_Treeview32"), 25, 0, "EX_SYNC")

            ' ---END- tree

            objTreeNodeRoot.Expand()
            objTreeNode1.ExpandAll()
            objTreeNode2.ExpandAll()
            objTreeNode3.ExpandAll()
            objTreeNode4.ExpandAll()
            objTreeNode5.ExpandAll()
            .ResumeLayout()

        End With

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Init_Treeview END")

    End Sub



    ''' <summary>
    ''' Any failure, including a missing page for a tag, is logged and shown as a "not available"
    ''' message instead of propagating.
    ''' </summary>
    Private Sub treeView_AfterSelect(sender As Object, e As TreeViewEventArgs)
        Try
            With DirectCast(sender, TriStateTreeView)
                ' The open configuration page is hidden before another one opens, so only one page
                ' is visible at a time.
                If fChildConfig IsNot Nothing Then
                    fChildConfig.pView = False
                End If
                If .SelectedNode.Tag.ToString <> "" Then
                    RalmetecV8.Allg.open_Child(.SelectedNode.Tag.ToString)
                End If

            End With
        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            IWR_WIN.Windows.Forms.Message_Box("The function is in this version not available!" & vbNewLine & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Information, "Meldung", "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Only a fully Checked state counts as enabled; unchecked and indeterminate states both store
    ''' False. This is the reverse of the assignments in init_Controls.
    ''' </summary>
    Private Sub write_treeViewChanges()

        With m_ctlTriStateTreeView
            profile.FileEnabled = (.GetTreeNodeState(objTreeNode2_1) = CheckBoxState.Checked)
            profile.ExcelEnabled = (.GetTreeNodeState(objTreeNode2_2) = CheckBoxState.Checked)
            profile.dbEnabled = (.GetTreeNodeState(objTreeNode2_3) = CheckBoxState.Checked)
            profile.KeyboardEnabled = (.GetTreeNodeState(objTreeNode2_4) = CheckBoxState.Checked)
            profile.MailEnabled = (.GetTreeNodeState(objTreeNode2_5) = CheckBoxState.Checked)
            profile.FtpEnabled = (.GetTreeNodeState(objTreeNode2_6) = CheckBoxState.Checked)
            profile.WebEnabled = (.GetTreeNodeState(objTreeNode2_7) = CheckBoxState.Checked)
            profile.lkEnabled = (.GetTreeNodeState(objTreeNode1_2) = CheckBoxState.Checked)
            profile.nbActionEnabled = (.GetTreeNodeState(objTreeNode3_1) = CheckBoxState.Checked)
            profile.soScanLog = (.GetTreeNodeState(objTreeNode1_5) = CheckBoxState.Checked)
            profile.PrintEnabled = (.GetTreeNodeState(objTreeNode2_8) = CheckBoxState.Checked)
            profile.cloudEnabled = (.GetTreeNodeState(objTreeNode2_9) = CheckBoxState.Checked)
        End With
    End Sub


    ''' <summary>
    ''' Returns False when the user is a guest, an update was started, or the program folder lacks
    ''' write rights. Otherwise it returns the result of read_ConfigGlobal.
    ''' </summary>
    Function main_Start() As Boolean
        Dim MinA As Date
        main_Start = True

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start")

        ' check_Guest returns False for a guest account. In that case nothing else here runs, and
        ' fp, fLog and appConf stay unset.
        If RalmetecV8.Allg.check_Guest() = False Then
            IWR_WIN.Windows.Forms.Message_Box("This application is not useable with a guest account!", MsgBoxStyle.Critical, "Meldung", "", "", False)
            main_Start = False
        Else
            Application.UseWaitCursor = True
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/New Fingerprint")
            fp = New FingerPrint()

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/New frmLog")
            fLog = New frmLog

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Get AppData")
            appConf = AppData.getInstance

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Read RALMETEC Settings")

            With ralmetec
                .sAppName = Application.ProductName
                .sVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
                .sVersionDate = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).Comments
                .envMachineName = System.Environment.MachineName
                .envUserName = System.Environment.UserName
                .envUserDomainName = System.Environment.UserDomainName
            End With

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Check Branding")

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Read Fingerprint settings")
            ' Two fingerprints are computed. The first uses all six hardware sources and a length
            ' of 16. The second uses only CPU and disk, and keeps the same length because
            ' ReturnLength is not reset.
            fp.UseCpuID = True
            fp.UseBiosID = True
            fp.UseBaseID = True
            fp.UseDiskID = True
            fp.UseVideoID = True
            fp.UseMacID = True
            fp.ReturnLength = 16
            ralmetec.sFingerprint_old = fp.Value()
            fp.UseCpuID = True
            fp.UseBiosID = False
            fp.UseBaseID = False
            fp.UseDiskID = True
            fp.UseVideoID = False
            fp.UseMacID = False
            ralmetec.sFingerprint = fp.Value()
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Read Fingerprint settings End")

            LL.LicensingInfo = "YOUR_LICENSING_INFO"

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Read Global settings")
            ' This assignment replaces the initial True. Later steps can only lower the result to
            ' False, and they still run even if this call returned False.
            main_Start = RalmetecV8.Allg.read_ConfigGlobal()

            ' Any application type other than "FULL" is treated as the runtime edition, which
            ' init_Controls shows in the window title.
            ralmetec.bVersionRuntime = (licence.sAppType <> "FULL")
            ralmetec.remoteSupportLink = "https://get.teamviewer.com/examplesupport"
            ralmetec.helpLink = ralmetec.sPathProg & "\doc\ralmetec_v8_manual_" & ralmetec.sLanguage & ".pdf"

            licence.bBranding = RalmetecV8.Allg.check_branding()

            ' Without a configured language, a German UI culture selects "de" and every other
            ' culture falls back to "en". A French system, for example, gets "en".
            If ralmetec.sLanguage = String.Empty Then
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Get language")
                Dim ln As String = My.Computer.Info.InstalledUICulture.TwoLetterISOLanguageName
                If ln <> "de" Then ln = "en"
                ralmetec.sLanguage = ln
            End If
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Set Culture")
            ' The culture is set before any translated text is shown, including the splash and the
            ' rights message below.
            set_Culture(ralmetec.sLanguage)

            ' The splash shows for about three seconds. A single DoEvents lets it paint, and then
            ' the loop blocks the UI thread by sleeping in 100 ms steps.
            If ralmetec.closeAfterTimeOut = 0 Then
                logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Show frmAbout")
                With frmAbout
                    .iSekunden = 0
                    .Show()
                    MinA = Now
                    Application.DoEvents()
                    Do
                        Threading.Thread.Sleep(100)
                    Loop While Now <= MinA.AddSeconds(3)
                    frmAbout.Close()
                End With
            End If

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Set Proxy")
            RalmetecV8.Allg.set_Proxy()

            Application.UseWaitCursor = False
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Check Updates")
            ' Checks run at most once every seven days. The next date is pushed forward whether or
            ' not an update was found. A True result from checkUpdate stops startup.
            If ralmetec.checkForUpdate = True AndAlso My.Settings.nextUpdateCheck < Now Then
                If objReg.checkUpdate(False) = True Then
                    main_Start = False
                End If
                My.Settings.nextUpdateCheck = Now.AddDays(7)
                My.Settings.Save()
            End If

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start/Check Rights")
            ' Startup stops when the program folder lacks the rights that check_Rights tests; the
            ' message names the folder.
            If RalmetecV8.Allg.check_Rights(ralmetec.sPathApp) = False Then
                IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Rechte1"), ralmetec.sPathApp) & vbNewLine & String.Format(translate.GetString("Err_Rechte2")) & vbNewLine & vbNewLine & String.Format(translate.GetString("Err_Rechte3")), MsgBoxStyle.Critical, "Meldung", "", "", False)
                main_Start = False
            End If

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "main_start END")
        End If

    End Function


End Class
