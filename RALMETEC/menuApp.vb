' Groups shared data into four value-type structures with no methods: application settings and
' runtime state, license and branding details, one menu entry, and one scanner's capabilities and
' port settings. Assigning one of these structures copies its fields. The DataTable, array, Icon
' and Image fields still point at the same objects in both copies, so changes made through them
' show up in both. Option Strict Off lets callers assign to these fields with implicit narrowing
' and late-bound conversions.
Option Explicit On
Option Strict Off

''' <summary>
''' In a new instance every String field is Nothing rather than empty, and every Boolean is False,
''' so readers must handle Nothing until values are filled in.
''' </summary>
Public Structure ralmetec_structure
    Public sAppName As String
    Public sVersion As String
    Public sVersionDate As String
    Public sProfile As String
    Public sPathProg As String
    Public sPathApp As String
    Public sPathProfile As String
    Public sPathMyDoc As String
    Public sPathPublicDoc As String
    Public sLanguage As String
    Public bDebugging As Boolean
    Public bDemoMode As Boolean
    Public bVersionRuntime As Boolean
    ''' <summary>
    ''' A two-dimensional array, so copying the structure shares the same array instead of
    ''' duplicating it.
    ''' </summary>
    Public act_arrScanRows As String(,)
    ''' <summary>
    ''' A reference type: a copied structure refers to the same table, and it stays Nothing until
    ''' one is assigned.
    ''' </summary>
    Public act_dtScans As DataTable
    Public last_dtScans As DataTable
    Public sFingerprint As String
    Public sFingerprint_old As String
    Public bDeveloperMode As Boolean
    Public bAdminMode As Boolean
    Public bPollingBetrieb As Boolean
    Public sLastError As String
    Public envMachineName As String
    Public envUserName As String
    Public envUserDomainName As String
    Public appVar1 As String
    Public appVar2 As String
    Public appVar3 As String
    Public appVar4 As String
    Public appVar5 As String
    Public appVar6 As String
    Public appVar7 As String
    Public appVar8 As String
    Public appVar9 As String
    Public appVar10 As String
    Public sLastPath As String
    Public sLastFile As String
    Public sUploadStartTime As String
    Public sActWebShopUser As String
    Public sActWebShopPWord As String
    Public bWebShopLoginRemember As Boolean
    Public sDropBoxPath As String
    Public bDropBoxExist As Boolean
    Public sUserCounterDaily As String
    Public sUserCounterEternally As String
    Public sGlobalCounterDaily As String
    Public sGlobalCounterEternally As String
    ''' <summary>
    ''' The field is named Icon but holds a Drawing.Icon, so the name shadows the type name inside
    ''' code that uses this member.
    ''' </summary>
    Public Icon As Drawing.Icon
    Public iGoButton As Drawing.Image
    Public checkForUpdate As Boolean
    Public remoteSupportLink As String
    Public helpLink As String

    Public bPollMorePortsStarted As Boolean
    Public bPollFileStarted As Boolean
    Public sPollPath As String
    Public sPollFile As String
    Public sPollPorts As String
    ''' <summary>
    ''' Stored as Long while the poll time fields below are strings, so any conversion between them
    ''' is left to the code that reads them.
    ''' </summary>
    Public lPollIntervall As Long
    Public bPollUseIntervall As Boolean
    Public sPollTime1 As String
    Public sPollTime2 As String
    Public sPollTime3 As String
    Public sPollTime4 As String
    Public sPollTime5 As String

    ''' <summary>
    ''' Shared by reference across copies like the scan tables, and Nothing until assigned.
    ''' </summary>
    Public act_dtPollPortActions As DataTable

    Public lPollPortToPortTime As Long

    Public closeAfterImport As Boolean
    Public closeAfterTimeOut As Integer

    ''' <summary>
    ''' Defaults to DateTime.MinValue until set, so comparing against it before assignment gives a
    ''' very large elapsed time.
    ''' </summary>
    Public appStarted As DateTime
    Public closeApp As Boolean
End Structure

''' <summary>
''' Every field except the two Booleans is a String, including flags such as sLicenceDemo, so values
''' are compared as text.
''' </summary>
Public Structure licence_structure
    Public sCompany As String
    Public sDistributor As String
    Public sCity As String
    Public sProgram As String
    Public sAppType As String
    Public sLicenceType As String
    Public sFPrint As String
    Public sLicenceDemo As String
    Public sSno As String

    Public bBranding As Boolean
    Public sBrandCompany As String
    Public sBrandCity As String
    Public sBrandKey As String
    Public sBrandColor As String
    Public sBrandText As String
    Public sBrandText2 As String
    Public sBrandImageHeader As String
    Public sBrandImageInfo As String
    Public sBrandImageIcon As String
    Public sBrandGoButton As String
    Public bBrandGoButtonLeft As Boolean
    Public sBrandImageLogo As String
End Structure

''' <summary>
''' Section, Cat and Item each come paired with a key field, which keeps the displayed text apart
''' from the identifier used to look it up.
''' </summary>
Public Structure menu_structure
    Public control_Name As String
    Public Section As String
    Public Section_Key As String
    Public Cat As String
    Public Cat_Key As String
    Public Item As String
    Public Item_Key As String
    Public ScannerType As String
    Public VersionRuntime As Boolean
    ''' <summary>
    ''' Declared as Integer rather than Boolean, so it can hold more than two states.
    ''' </summary>
    Public checkboxState As Integer
    Public Visible As Boolean
End Structure

''' <summary>
''' The first group of fields describes what a scanner model supports; the last four hold the port
''' settings in use.
''' </summary>
Public Structure scanner_structure
    Public sScannerModel As String
    Public sScannerName As String
    Public sNeedPort As String
    Public bNeedParameter As Boolean
    Public bWithSno As Boolean
    Public bWithSendFile As Boolean
    Public bWithClock As Boolean
    Public bWithSyncAutomatic As Boolean
    Public bWithPathStructure As Boolean
    Public bWithReceiveFile As Boolean
    Public bWithDelete As Boolean
    ''' <summary>
    ''' The baud rate is kept as text, like sPortBaud, so it must be parsed before it is used
    ''' numerically.
    ''' </summary>
    Public sDefaultBaud As String
    Public bMultiParam As Boolean

    Public bCfgFromScanner As Boolean
    Public bWithEvents As Boolean
    Public sTypeOfCommunication As String

    Public sPort As String
    Public sPortBaud As String
    Public sPortParameter As String
    Public sPortSuffix As String
End Structure
