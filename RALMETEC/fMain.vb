' Declares the fields of the main Windows Forms window, a partial class that implements
' IViewRefresh: a mutex, a fixed set of navigation tree nodes, a tri-state tree view, one
' user-control field per configuration page, a polling thread with its start time and busy flag,
' scanner and add-on references, and the controls managed by the designer. Nothing here assigns a
' field, so each starts as Nothing, False or the default DateTime until other code sets it. Option
' Strict Off applies to this file and allows late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading
Imports AddOnInterface
Imports Logging
Imports System.Configuration
Imports System.ServiceModel
Imports System.Web.HttpUtility
Imports Microsoft.ServiceBus
Imports ScannerInterface

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

    ''' <summary>
    ''' Held as a form-level field, so the mutex reference stays reachable for as long as the form
    ''' object exists, not just for the length of one method call.
    ''' </summary>
    Private objMutex As System.Threading.Mutex

    ' Definitionen Treeview Nodes
    Dim objTreeNodeRoot As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' At class level Dim declares Private fields, the same as the Private members around them.
    ''' These are five first-level nodes under objTreeNodeRoot.
    ''' </summary>
    Dim objTreeNode1, objTreeNode2, objTreeNode3, objTreeNode4, objTreeNode5 As System.Windows.Forms.TreeNode
    Dim objTreeNode1_1, objTreeNode1_2, objTreeNode1_3, objTreeNode1_4, objTreeNode1_5 As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' The second-level groups hold five, nine, three, three and two fields. This is a fixed
    ''' layout, so a new tree entry needs a new field declared here.
    ''' </summary>
    Dim objTreeNode2_1, objTreeNode2_2, objTreeNode2_3, objTreeNode2_4, objTreeNode2_5, objTreeNode2_6, objTreeNode2_7, objTreeNode2_8, objTreeNode2_9 As System.Windows.Forms.TreeNode
    Dim objTreeNode3_1, objTreeNode3_2, objTreeNode3_3 As System.Windows.Forms.TreeNode
    Dim objTreeNode4_1, objTreeNode4_2, objTreeNode4_3 As System.Windows.Forms.TreeNode
    Dim objTreeNode5_1, objTreeNode5_2 As System.Windows.Forms.TreeNode

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to its events, and any handlers
    ''' must be attached with AddHandler.
    ''' </summary>
    Private m_ctlTriStateTreeView As TriStateTreeView
    Private Act_groupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' There are two separate icon fields. Swapping between them changes the notify icon without
    ''' reloading an icon each time.
    ''' </summary>
    Private icNotifyMax As System.Drawing.Icon
    Private icNotifyPoll As System.Drawing.Icon

    ''' <summary>
    ''' Each configuration page is a separate user control in its own field. None is created here,
    ''' so code that shows a page must construct it first or test it for Nothing.
    ''' </summary>
    Private ucScanner As uc_Set_Scanner     ' Benutzersteuerelement Scanner Konfiguration

    Private ucCfFields As uc_DE_Fields      ' Benutzersteuerelement Configuration Fields
    Private ucCfLookup As uc_DE_Lookup      ' Benutzersteuerelement Configuration Lookup
    Private ucCfImport As uc_DE_Import      ' Benutzersteuerelement Import Scanner Daten
    Private ucCfHID As uc_DE_ManEntry       ' Benutzersteuerelement Manuelle Dateneingabe
    Private ucCfFile As uc_DS_File          ' Benutzersteuerelement Configuration File
    Private ucCfExcel As uc_DS_Excel        ' Benutzersteuerelement Configuration Excel
    Private ucCfKeyboard As uc_DS_Keyboard  ' Benutzersteuerelement Configuration Keyboard
    Private ucCfMail As uc_DS_Mail          ' Benutzersteuerelement Configuration Mail
    Private ucCfFtp As uc_DS_Ftp            ' Benutzersteuerelement Configuration Ftp
    Private ucCfIdentCloud As uc_DS_IdentCloud  ' Benutzersteuerelement Configuration Cloud Service
    Private ucCfWeb As uc_DS_Web            ' Benutzersteuerelement Configuration Web
    Private ucCfDB As uc_DS_DB              ' Benutzersteuerelement Configuration Datenbank
    Private ucCfPrint As uc_DS_Print        ' Benutzersteuerelement Configuration Printer


    Private ucCfSkin As uc_EB_Skin          ' Benutzersteuerelement Configuration Design
    Private ucCfMenu As uc_EB_Menu          ' Benutzersteuerelement Configuration Menü

    Private ucCfDropbox As uc_EX_Dropbox     ' Benutzersteuerelement Configuration Dropbox
    Private ucCfSync As uc_EX_Sync           ' Benutzersteuerelement Configuration Sync Service

    Private ucCfNbAction As uc_NB_Action    ' Benutzersteuerelement Action
    Private ucCfNbTime As uc_NB_Time        ' Benutzersteuerelement Timing

    ''' <summary>
    ''' Windows Forms controls may only be touched from the thread that created them. Code running
    ''' on this thread must reach the form's controls through Invoke or BeginInvoke.
    ''' </summary>
    Private thPolling As Thread             ' Pollingthread
    Private appConf As AppData
    Private fLog As frmLog

    ' Web Steuerelement für verschiedene Ansichten

    Private _Scanner As Scanner
    ''' <summary>
    ''' _Scanner and _actScanner are two independent references of the same type. Assigning one does
    ''' not change the other.
    ''' </summary>
    Private _actScanner As Scanner
    Private _AddOn As AddOn

    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue. An elapsed time measured against it
    ''' before the first assignment would therefore be very large.
    ''' </summary>
    Private pollStartAction As DateTime

    ''' <summary>
    ''' Starts as False. As a plain field it carries no synchronization of its own, so any reads and
    ''' writes from different threads rely on the code that uses it.
    ''' </summary>
    Private _ScannerBusy As Boolean


#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these designer-created controls.
    ''' Assigning a new instance to one of these fields detaches the handlers from the old object
    ''' and attaches them to the new one.
    ''' </summary>
    Friend WithEvents cmdExProf1 As System.Windows.Forms.Button
    Friend WithEvents pnExP1 As System.Windows.Forms.Panel
    Friend WithEvents lblExProfHead As System.Windows.Forms.Label
    Friend WithEvents pnExDevice As System.Windows.Forms.Panel
    Friend WithEvents pnExActions As System.Windows.Forms.Panel
    Friend WithEvents cmdAct5 As System.Windows.Forms.Button
    Friend WithEvents cmdAct4 As System.Windows.Forms.Button
    Friend WithEvents cmdAct3 As System.Windows.Forms.Button
    Friend WithEvents cmdAct2 As System.Windows.Forms.Button
    Friend WithEvents cmdAct1 As System.Windows.Forms.Button
    Friend WithEvents pnExA2 As System.Windows.Forms.Panel
    Friend WithEvents lblExActionHead As System.Windows.Forms.Label
    Friend WithEvents cmdExProf3 As System.Windows.Forms.Button
    Friend WithEvents cmdExProf2 As System.Windows.Forms.Button
    Friend WithEvents pnExDev2 As System.Windows.Forms.Panel
    Friend WithEvents pnExDev1 As System.Windows.Forms.Panel
    Friend WithEvents lblExDevice As System.Windows.Forms.Label
    Friend WithEvents cmdAct6 As System.Windows.Forms.Button
    Friend WithEvents PanelProfBody As System.Windows.Forms.Panel
    Friend WithEvents PanelProfTree As System.Windows.Forms.Panel
    Friend WithEvents PanelProfContainer As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdAct7 As System.Windows.Forms.Button
    Friend WithEvents cmdDestExcel As System.Windows.Forms.Button
    Friend WithEvents cmdDestPrint As System.Windows.Forms.Button
    Friend WithEvents cmdDestWeb As System.Windows.Forms.Button
    Friend WithEvents cmdDestFtp As System.Windows.Forms.Button
    Friend WithEvents cmdDestMail As System.Windows.Forms.Button
    Friend WithEvents cmdDestKeyboard As System.Windows.Forms.Button
    Friend WithEvents cmdDestDB As System.Windows.Forms.Button
    Friend WithEvents cmdDestFile As System.Windows.Forms.Button
    Friend WithEvents picBrandLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicBrandLogo2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicBrandLogo3 As System.Windows.Forms.PictureBox
    Friend WithEvents PnExSpace As System.Windows.Forms.Panel
    ''' <summary>
    ''' These menu items are declared WithEvents like the buttons above. A Click handler can
    ''' therefore bind to each of them with a Handles clause.
    ''' </summary>
    Friend WithEvents TsLoadFromScanner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsLoadFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsSendToScanner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsSaveToFileTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSendToScannerSplit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProfileAutoStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Declared WithEvents like the other designer fields. Writing its Text property from the
    ''' polling thread would break the UI-thread rule noted for thPolling.
    ''' </summary>
    Friend WithEvents sbStatus As ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mnVApp As ToolStripMenuItem
    Friend WithEvents mnVLog As ToolStripMenuItem
    Friend WithEvents mnVReset As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnDInsert As ToolStripMenuItem
    Friend WithEvents mnDDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents mnDRestore As ToolStripMenuItem
    Friend WithEvents mnRowInsert As ToolStripMenuItem
    Friend WithEvents mnRowEdit As ToolStripMenuItem
    Friend WithEvents mnRowDelete As ToolStripMenuItem
    Friend WithEvents mnLine As ToolStripMenuItem
    Friend WithEvents mnLine2 As ToolStripMenuItem
    ''' <summary>
    ''' Both image lists live in the designer's fields. They can be shared by the designer-built
    ''' controls and by the tri-state tree view created in code.
    ''' </summary>
    Friend WithEvents IconsImageList As ImageList
    Friend WithEvents StateImageList As ImageList
#End Region

End Class
