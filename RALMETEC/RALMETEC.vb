''' <summary>
''' Implemented by configuration panels such as uc_DE_Fields. There pView maps to the control's
''' visibility, and Init_Controls reloads the panel from the global profile.
''' </summary>
Public Interface IConfigForm

	Property pView As Boolean
	Sub Init_Controls()

End Interface

Public Enum CheckColumnImage
	RowIsNew = 0
	RowWasSent = 1
	RowWithError = 2
	RowWithErrornotSent = 3
End Enum

Public Enum ReadModes
	Scanner = 0
	ManualEntry = 1
	FromBackupFile = 2
	FromImportFile = 3
	ScannerEvent = 4
End Enum

Public Enum Counters
	UserDaily = 0
	UserEternally = 1
	GlobalDaily = 2
	GlobalEternally = 3
End Enum

Public Interface IAssistent

	Property ScannerObject() As Scanner
	Property Title As String
	Property Head1 As String
	Property Head2 As String
	Property Button1 As String
	Property Button2 As String
	Property Button3 As String
	Property Info As String
	Function check_Button1() As Boolean
	Function check_Button2() As Boolean
	Function check_Button3() As Boolean
	Sub FormClosing()

End Interface

Public Interface IViewRefresh

	Sub SetRowIcons(ByVal dt As DataTable)
	Sub SetNotify(ByVal eMode As fMain.NotifyState, ByVal sMsg As String)
	Sub SetLog(ByVal sText As String)
	Property pBar_ActValue() As Integer
	Property pBar_Visible() As Boolean
	Property pBar_MaxValue() As Integer

End Interface

Friend Enum CheckBoxState
	None = 0
	Unchecked = 1
	Checked = 2
	Indeterminate = 3
End Enum

''' <summary>
''' Each member's ordinal is a slot in a field's pipe-separated property string. The default
''' string built in add_ActiveField holds one value per member, in this order. That gives 31
''' slots, from Variable at 0 to CheckNotOkSend at 30, so inserting or reordering members shifts
''' every later slot.
''' </summary>
Public Enum FeldProperty
	''' <summary>
	''' Name der Spalte
	''' </summary>
	Variable
	''' <summary>
	''' Text in der Überschrift
	''' </summary>
	Header
	''' <summary>
	''' Index, ab dem eine Textzeichenkette gelesen werden soll
	''' </summary>
	SubStringEnabled 
	''' <summary>
	''' Anzahl der zu lesenden Zeichen
	''' </summary>
	SubStringStartPos
	''' <summary>
	''' Spaltenbreite
	''' </summary>
	SubStringLen
	''' <summary>
	''' Spaltenausrichtung aktiv
	''' </summary>
	FormatEnabled
	FormatFix
	''' <summary>
	''' Spaltenausrichtung links
	''' </summary>
	FormatLeftAlign
	''' <summary>
	''' Formatierung Zahlen
	''' </summary>
	FormatString
	''' <summary>
	''' Gruppierung aktiv
	''' </summary>
	Group
	''' <summary>
	''' Aggregation
	''' </summary>
	Summarise
	''' <summary>
	''' Bedingte Formatierung 1
	''' </summary>
	Condition1
	''' <summary>
	''' Bedingte Formatierung 2
	''' </summary>
	Condition2
	''' <summary>
	''' Bedingte Formatierung 3
	''' </summary>
	Condition3
	''' <summary>
	''' Bedingte Formatierung 4
	''' </summary>
	Condition4
	''' <summary>
	''' Bedingte Formatierung 5
	''' </summary>
	Condition5
	''' <summary>
	''' Feldeinstellung Feld ist aktiviert
	''' </summary>
	Enabled
	''' <summary>
	''' Spalte ist sichtbar (Gewinnerfeld)
	''' </summary>
	Visible
	''' <summary>
	''' Prüfung aktiv
	''' </summary>
	Check
	''' <summary>
	''' Prüfausdruck
	''' </summary>
	CheckRegEx
	''' <summary>
	''' Löst in bestimmter Grafik ein Text aus 
	''' </summary>
	CheckOkMsg
	''' <summary>
	''' Text
	''' </summary>
	CheckOkMsgTxt
	''' <summary>
	''' Grafik
	''' </summary>
	CheckOkCol
	''' <summary>
	''' Spaltenname
	''' </summary>
	CheckOkColName
	''' <summary>
	''' Spaltenwert
	''' </summary>
	CheckOkColValue
	''' <summary>
	''' Löst in bestimmter Grafik ein Text aus 
	''' </summary>
	CheckNotOkMsg
	''' <summary>
	''' Text
	''' </summary>
	CheckNotOkMsgTxt 
	''' <summary>
	''' Grafik
	''' </summary>
	CheckNotOkCol
	''' <summary>
	''' Spaltenname
	''' </summary>
	CheckNotOkColName
	''' <summary>
	''' Spaltenwert
	''' </summary>
	CheckNotOkColValue
	''' <summary>
	''' A newly added field gets 0 here. Group gets 0 too; write_changes treats only "-1" in the
	''' Group slot as grouping on.
	''' </summary>
	CheckNotOkSend
End Enum

Module modDeclarations

	Public scFactory As ScannerFactory = ScannerFactory.getInstance
	Public webAddOnFactory As AddOnFactory = AddOnFactory.getInstance
	Public scDevice As scanner_structure
	Public hshControls As Hashtable
	Public fChild As Control
	Public fChildConfig As IConfigForm
	Public dicMenu As New Dictionary(Of String, menu_structure)
	Public dicActMenu As New Dictionary(Of String, menu_structure)
	''' <summary>
	''' Must be assigned before any uc_DE_Fields is created, because its constructor reads the
	''' tooltip texts from this manager.
	''' </summary>
	Public translate As System.Resources.ResourceManager
	Public ralmetec As ralmetec_structure
	Public licence As licence_structure
	''' <summary>
	''' uc_DE_Fields edits this profile in place. FieldPropertyString, FieldCount and bGroup are
	''' rewritten after every add, remove, move or property edit.
	''' </summary>
	Public profile As profile_structure
	Public profile_last As profile_structure
	Public profile_Condition1, profile_Condition2, profile_Condition3, profile_Condition4, profile_Condition5 As profile_structure

	'Konstanten
	Public Const MAIN_WIDTH_STD_CONFIG As Integer = 1100
	Public Const MAIN_HEIGHT_STD_CONFIG As Integer = 700

	Public Enum CheckBoxState
		None = 0
		Unchecked = 1
		Checked = 2
		Indeterminate = 3
	End Enum
End Module
