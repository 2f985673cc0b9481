' Shows the menu configuration in dicActMenu as a three-level tri-state checkbox tree of sections,
' categories and items, and writes the chosen states back. Init_Controls builds the tree through
' init_TreeView. Whenever the tree loses focus, write_changes reads each node's state for the
' entries of dicMenu, stores them in dicActMenu by control name and stamps profile.MenuVersion
' with the current time. The tree must therefore be built before any focus change can save it.
Imports System.Windows
Imports IWR_ALLG_WIN
Imports Logging


Public Class uc_EB_Menu
    Implements IConfigForm

    Dim tvMenu As TriStateTreeView
    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType())
    ''' <summary>
    ''' objTreeNode1 and objTreeNode2 carry the most recently created section and category from one
    ''' loop pass to the next. A new category is attached to the last section created, and a new
    ''' item to the last category created, rather than being looked up by key.
    ''' </summary>
    Private objTreeNode1 As TreeNode
    Private objTreeNode2 As TreeNode
    Private objTreeNode3 As TreeNode

#Region "Initialize User Control"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        init_UC()

    End Sub

    ''' <summary>
    ''' Initialisiert das User Control
    ''' </summary>
    Private Sub init_UC()
        init_Form()
    End Sub

    ''' <summary>
    ''' Initialisierung der GUI-Steuerelemente
    ''' </summary>
    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")


        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            ' Errors are logged and then shown using the translated Err_Allg text, with the
            ' exception message inserted into its format placeholder.
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "End")
    End Sub

#End Region

#Region "Tree View"
    ''' <summary>
    ''' Initialisiert den TreeView Control und fügt ihn zu dem UserControl hinzu
    ''' </summary>
    Private Sub init_TreeView()
        ' Calling Init_Controls again rebuilds the tree from scratch, so the previous tree
        ' instance is disposed first.
        If tvMenu IsNot Nothing Then tvMenu.Dispose()
        tvMenu = New TriStateTreeView(StateImageList)

        gbDE.Controls.Add(tvMenu)
        AddHandler tvMenu.LostFocus, AddressOf tvMenu_LostFocus

        With tvMenu
            .Width = 650
            .Top = 20
            .Left = 20
            ' Height follows this control's height at build time, so 600 gives 450. The anchors on
            ' all four sides then let the tree resize with its container.
            .Height = Me.Height - 150
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Top
        End With
    End Sub

#End Region

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        Try

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")
            init_TreeView()

            With tvMenu

                For Each menustruktur As menu_structure In dicActMenu.Values

                    ' Section hinzufügen, falls noch nicht vorhanden
                    If .Nodes.ContainsKey(menustruktur.Section_Key) = False Then
                        objTreeNode1 = .AddTreeNode(.Nodes, menustruktur.Section, 0, menustruktur.checkboxState, menustruktur.Section_Key)
                    End If

                    ' Entries with an empty category or category key add only their section. Items
                    ' are considered only inside a category and are added without a duplicate
                    ' check.
                    If menustruktur.Cat_Key <> "" And menustruktur.Cat <> "" Then
                        ' Kategorie hinzufügen, falls noch nicht vorhanden
                        If .Nodes(menustruktur.Section_Key).Nodes.ContainsKey(menustruktur.Cat_Key) = False Then
                            objTreeNode2 = .AddTreeNode(objTreeNode1.Nodes, menustruktur.Cat, 0, menustruktur.checkboxState, menustruktur.Cat_Key)
                        End If

                        If menustruktur.Item_Key <> "" Then
                            objTreeNode3 = .AddTreeNode(objTreeNode2.Nodes, menustruktur.Item, 0, menustruktur.checkboxState, menustruktur.Item_Key)
                        End If

                    End If

                Next
            End With



        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
    End Sub

    Private Sub write_changes()

        With tvMenu

            For Each menustruktur As menu_structure In dicMenu.Values

                ' An entry's kind comes from which keys are empty: both empty means section, only
                ' the item key empty means category, and otherwise it is an item. Its node path
                ' must exist in the tree for the lookup to succeed.
                If menustruktur.Item_Key = "" And menustruktur.Cat_Key = "" Then 'Section
                    menustruktur.checkboxState = CInt(tvMenu.GetTreeNodeState(.Nodes(menustruktur.Section_Key)))
                    ' Assigning by control_Name adds the entry to dicActMenu or replaces the one
                    ' already stored there.
                    dicActMenu(menustruktur.control_Name) = menustruktur
                End If

                If menustruktur.Item_Key = "" And menustruktur.Cat_Key <> "" Then ' Kategorie
                    menustruktur.checkboxState = CInt(tvMenu.GetTreeNodeState(.Nodes(menustruktur.Section_Key).Nodes(menustruktur.Cat_Key)))
                    dicActMenu(menustruktur.control_Name) = menustruktur
                End If

                If menustruktur.Item_Key <> "" Then ' Item
                    menustruktur.checkboxState = CInt(tvMenu.GetTreeNodeState(.Nodes(menustruktur.Section_Key).Nodes(menustruktur.Cat_Key).Nodes(menustruktur.Item_Key)))
                    dicActMenu(menustruktur.control_Name) = menustruktur
                End If

            Next

        End With

        ' Profile-Menüversion auf den aktuellen Zeitpunkt setzen
        profile.MenuVersion = DateTime.Now.ToString

    End Sub

    ''' <summary>
    ''' Checkbox changes are saved whenever focus leaves the tree, with no separate save step.
    ''' </summary>
    Private Sub tvMenu_LostFocus(sender As Object, e As EventArgs)
        write_changes()
    End Sub


    ''' <summary>
    ''' Showing or hiding this configuration page maps directly to the control's Visible flag.
    ''' </summary>
    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            pView = Me.Visible
        End Get
        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property
End Class
