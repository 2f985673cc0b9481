' Holds the complete settings of one scanning profile in a value-type record, and defines two
' small classes that carry scanner and licence data. The settings cover the field layout, import,
' file, Excel, print, keyboard, mail, FTP, web, database, lookup, numbered app variables, sync,
' result actions, view buttons and cloud storage. Clone copies a profile and gives the copy its
' own FieldPropertyString array. Merge uses reflection to check whether every public field of two
' profiles matches. AreTablesEqual compares two DataTables cell by cell.
Imports System.IO
Imports System.Object

''' <summary>
''' Because this is a Structure, plain assignment copies every scalar and string field. The
''' FieldPropertyString array is the exception: both copies keep pointing at the same array object,
''' which is why Clone handles it separately.
''' </summary>
Public Structure profile_structure
    Implements ICloneable

    Public sProfileName As String
    Public sScanner As String
    Public MenuVersion As String
    Public FieldCount As Integer
    Public bGroup As Boolean
    Public bConditions As Boolean
    Public bCheck As Boolean

    ''' <summary>
    ''' This is the only array field, and both Clone and Merge treat it specially. It must be
    ''' non-Nothing before either is called, because both dereference it. Merge also reads the other
    ''' profile's array, so that one must be set too.
    ''' </summary>
    Public FieldPropertyString() As String
    Public OrderColumn As String


    Public ImportPath As String
    Public ImportFile As String
    Public ImportTrenner As String
    Public ImportFields As String


    Public FileEnabled As Boolean
    Public FilePath As String
    Public FileName As String
    Public FileMode As Boolean
    Public FileFormat_T As Boolean
    Public FileFormat_T_Char As String
    Public FileFormat_V As Boolean
    Public FileFormat_V_top As String
    Public FileFormat_V_body As String
    Public FileFormat_V_bottom As String

    Public FileExEnabled As Boolean
    Public FileExProg As String
    Public FileExParam As String

    Public PrintEnabled As Boolean
    Public PrintLayout As String
    Public PrintType As Integer
    Public PrintDialog As Boolean
    Public PrintPrinter As String
    Public PrintCount As Integer
    Public PrintOrder As String

    Public ExcelEnabled As Boolean
    Public ExcelPath As String
    Public ExcelFile As String
    Public ExcelMode As Boolean
    Public ExcelStart As Boolean
    Public KeyboardEnabled As Boolean
    Public KeyboardApplication As String
    Public KeyboardAction As String
    Public KeyboardWaitSec As Double
    Public KeyboardFields As String
    Public KeyboardHeader As String
    Public KeyboardFooter As String
    Public MailEnabled As Boolean
    Public MailSMTP As String
    Public MailUser As String
    Public MailPassword As String
    Public MailSSL As Boolean
    Public MailTo As String
    Public MailSender As String
    Public MailSubject As String
    Public MailBody As String
    Public MailSendAsAttachment As Boolean
    Public MailSendAsText As Boolean
    Public FtpEnabled As Boolean
    Public FtpPassword As String
    Public FtpPathServer As String
    Public FtpPort As String
    Public FtpServer As String
    Public FtpUser As String
    Public FtpAscii As Boolean
    Public FtpPassiv As Boolean
    Public FtpSSL As Boolean
    Public FtpSFTP As Boolean
    Public WebEnabled As Boolean
    Public WebUrl As String
    Public WebTls As String
    Public WebBrowserStart As Integer
    Public WebScriptEnabled As Boolean
    Public WebReqEnabled As Boolean
    Public WebAddOnEnabled As Boolean
    Public WebRet As String
    Public WebFormname As String
    Public WebProxyEnabled As Boolean
    Public WebProxyUrl As String
    Public WebProxyUser As String
    Public WebProxyPassword As String
    Public WebProxyDomain As String
    Public WebProxyBypass As Boolean


    Public webReqHtml1 As String
    Public webReqHtml2 As String
    Public webReqHtml3 As String
    Public webReqHtml4 As String
    Public webReqHtml5 As String
    Public webReqHtml6 As String

    Public webReqValue1 As String
    Public webReqValue2 As String
    Public webReqValue3 As String
    Public webReqValue4 As String
    Public webReqValue5 As String
    Public webReqValue6 As String

    Public webHasLogin As Boolean

    Public webReqFree As Boolean
    Public webReqFreeHeader As String
    Public webReqFreeBody As String
    Public webReqFreeFooter As String
    Public webReqFreeUrl As String

    Public webAddOnDll As String
    Public webAddOnMain As String
    Public webAddOnItems As String
    Public dbEnabled As Boolean
    Public dbType As String
    Public dbServer As String
    Public dbPort As String
    Public dbFile As String
    Public dbServerMode As Boolean
    Public dbStoredProcSingleMode As Boolean
    Public dbAuth As String
    Public dbUser As String
    Public dbPassword As String
    Public dbName As String
    Public dbStoredProc As String
    Public dbCatalog As String
    Public lkEnabled As Boolean
    Public lkType As String
    Public lkServer As String
    Public lkPort As String
    Public lkFile As String
    Public lkServerMode As Boolean
    Public lkAuth As String
    Public lkUser As String
    Public lkPassword As String
    Public lkName As String
    Public lkCatalog As String
    Public lkKey As String
    Public lkValue As String
    Public lkViewFields As String
    ''' <summary>
    ''' App variables come in ten numbered slots. Slot n is spread across appVarn_Desc,
    ''' appVarn_Value, appVisiblen, appUpdaten, appMustn and appSaven, so adding or renaming a slot
    ''' means touching all six groups.
    ''' </summary>
    Public appVar1_Desc As String
    Public appVar2_Desc As String
    Public appVar3_Desc As String
    Public appVar4_Desc As String
    Public appVar5_Desc As String
    Public appVar6_Desc As String
    Public appVar7_Desc As String
    Public appVar8_Desc As String
    Public appVar9_Desc As String
    Public appVar10_Desc As String
    Public appVar1_Value As String
    Public appVar2_Value As String
    Public appVar3_Value As String
    Public appVar4_Value As String
    Public appVar5_Value As String
    Public appVar6_Value As String
    Public appVar7_Value As String
    Public appVar8_Value As String
    Public appVar9_Value As String
    Public appVar10_Value As String
    Public appVisible1 As Boolean
    Public appVisible2 As Boolean
    Public appVisible3 As Boolean
    Public appVisible4 As Boolean
    Public appVisible5 As Boolean
    Public appVisible6 As Boolean
    Public appVisible7 As Boolean
    Public appVisible8 As Boolean
    Public appVisible9 As Boolean
    Public appVisible10 As Boolean


    Public appUpdate1 As Boolean
    Public appUpdate2 As Boolean
    Public appUpdate3 As Boolean
    Public appUpdate4 As Boolean
    Public appUpdate5 As Boolean
    Public appUpdate6 As Boolean
    Public appUpdate7 As Boolean
    Public appUpdate8 As Boolean
    Public appUpdate9 As Boolean
    Public appUpdate10 As Boolean
    Public appMust1 As Boolean
    Public appMust2 As Boolean
    Public appMust3 As Boolean
    Public appMust4 As Boolean
    Public appMust5 As Boolean
    Public appMust6 As Boolean
    Public appMust7 As Boolean
    Public appMust8 As Boolean
    Public appMust9 As Boolean
    Public appMust10 As Boolean
    Public appSave1 As Boolean
    Public appSave2 As Boolean
    Public appSave3 As Boolean
    Public appSave4 As Boolean
    Public appSave5 As Boolean
    Public appSave6 As Boolean
    Public appSave7 As Boolean
    Public appSave8 As Boolean
    Public appSave9 As Boolean
    Public appSave10 As Boolean

    Public appHID As Boolean
    Public appWindowsActive As Boolean


    ''' <summary>
    ''' The sync settings use three numbered slots for each direction. Each slot pairs a syncToCen
    ''' or syncToPCn value with a path field and a delete flag.
    ''' </summary>
    Public syncAuto As String
    Public syncToCe1 As String
    Public syncToCe2 As String
    Public syncToCe3 As String
    Public syncToCePath1 As String
    Public syncToCePath2 As String
    Public syncToCePath3 As String
    Public syncToPC1 As String
    Public syncToPC2 As String
    Public syncToPC3 As String
    Public syncToPcPath1 As String
    Public syncToPcPath2 As String
    Public syncToPcPath3 As String
    Public syncCeDel1 As Boolean
    Public syncCeDel2 As Boolean
    Public syncCeDel3 As Boolean
    Public syncPcDel1 As Boolean
    Public syncPcDel2 As Boolean
    Public syncPcDel3 As Boolean
    Public syncBatch As String
    Public nbActionEnabled As Boolean
    Public nbActionOkMsgEnabled As Boolean
    Public nbActionOkAppEnabled As Boolean
    Public nbActionOkMsg As String
    Public nbActionOkExProg As String
    Public nbActionOkExProgParam As String
    Public nbActionNOkMsgEnabled As Boolean
    Public nbActionNOkAppEnabled As Boolean
    Public nbActionNOkMsg As String
    Public nbActionNOkExProg As String
    Public nbActionNOkExProgParam As String
    Public nbActionAutoClose As Integer
    Public soDelScans As Boolean
    Public soDelView As Boolean
    Public soSetClock As Integer
    Public soScanLog As Boolean

    Public viewSkin As String
    Public viewGoRead As Boolean
    Public viewGoSave As Boolean
    Public viewGoDel As Boolean

    ''' <summary>
    ''' Seven numbered action slots follow the same pattern. Each has an enable flag viewExActionn,
    ''' a caption viewExActionnText and an image viewExActionnImage.
    ''' </summary>
    Public viewExAction As Boolean
    Public viewExActionSize As Integer
    Public viewExAction1 As Boolean
    Public viewExAction2 As Boolean
    Public viewExAction3 As Boolean
    Public viewExAction4 As Boolean
    Public viewExAction5 As Boolean
    Public viewExAction6 As Boolean
    Public viewExAction7 As Boolean
    Public viewExActionShowAllDestinations As Boolean
    Public viewExActionText As String
    Public viewExAction1Text As String
    Public viewExAction2Text As String
    Public viewExAction3Text As String
    Public viewExAction4Text As String
    Public viewExAction5Text As String
    Public viewExAction6Text As String
    Public viewExAction7Text As String
    Public viewExAction1Image As String
    Public viewExAction2Image As String
    Public viewExAction3Image As String
    Public viewExAction4Image As String
    Public viewExAction5Image As String
    Public viewExAction6Image As String
    Public viewExAction7Image As String

    ''' <summary>
    ''' Three numbered profile slots follow the same pattern. Each has an enable flag, a caption and
    ''' a file field.
    ''' </summary>
    Public viewExProfil As Boolean
    Public viewExProfil1 As Boolean
    Public viewExProfil2 As Boolean
    Public viewExProfil3 As Boolean
    Public viewExProfilText As String
    Public viewExProfil1Text As String
    Public viewExProfil2Text As String
    Public viewExProfil3Text As String
    Public viewExProfil1File As String
    Public viewExProfil2File As String
    Public viewExProfil3File As String

    Public viewExDevice As Boolean
    Public viewExDeviceText As String


    Public cloudEnabled As Boolean
    Public cloudConnectionString As String
    Public cloudContainer As String


    Public cloudBlobPath As String
    Public cloudMediaPath As String
    Public cloudMediaLink As String
    Public cloudMediaIndex As String
    Public cloudMediaMeta As String

    ''' <summary>
    ''' Returns a boxed copy of this profile whose FieldPropertyString can be changed without
    ''' affecting the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim p As New profile_structure
        ' This assignment copies every field value at once. Until the next line runs, p still
        ' shares Me's FieldPropertyString array.
        p = Me
        ' Array.Clone makes a shallow copy. Strings are immutable, so a shallow copy is enough to
        ' make the two arrays independent.
        p.FieldPropertyString = CType(Me.FieldPropertyString.Clone, String())
        Clone = p
    End Function

    ''' <summary>
    ''' Despite its name, this method assigns nothing. It returns True only when ob is a
    ''' profile_structure whose every public instance field equals this one's.
    ''' </summary>
    Public Function Merge(ByVal ob As Object) As Boolean
        ' Any other type, and Nothing, falls through to the Else branch and returns False.
        If TypeOf ob Is profile_structure Then
            Dim otherProfile As profile_structure = CType(ob, profile_structure)
            ' The flag only ever moves from True to False. The loop never exits early, so every
            ' field is still visited after the first mismatch.
            Dim isEqual As Boolean = True

            ' Public instance fields are found through reflection rather than listed by hand. A
            ' new public field therefore joins the comparison automatically, and a new array field
            ' would need its own branch like FieldPropertyString.
            For Each member As System.Reflection.FieldInfo In GetType(profile_structure).GetFields(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If member.Name = "FieldPropertyString" Then 'array
                    ' Arrays of different lengths count as unequal without looking at their
                    ' elements. Equal lengths fall through to an element-by-element string
                    ' comparison.
                    If FieldPropertyString.Length <> otherProfile.FieldPropertyString.Length Then
                        isEqual = False
                    Else
                        For i = 0 To FieldPropertyString.Length - 1
                            ' VB string comparison treats Nothing and an empty string as equal. A
                            ' slot holding Nothing in one profile and "" in the other therefore
                            ' does not count as a difference.
                            If FieldPropertyString(i) <> otherProfile.FieldPropertyString(i) Then
                                isEqual = False
                            End If
                        Next

                    End If
                Else
                    ' GetValue returns boxed Objects, so <> here is a late-bound value comparison,
                    ' not a reference check. For example, sProfileName "A" against "B" sets
                    ' isEqual to False, and the loop carries on with the remaining fields.
                    If member.GetValue(Me) <> member.GetValue(otherProfile) Then
                        isEqual = False
                    End If
                End If

            Next

            Return isEqual
        Else
            Return False
        End If
    End Function

    ' Compares two DataTables and returns True if they are equal.
    Function AreTablesEqual(ByVal t1 As DataTable, _
        ByVal t2 As DataTable) As Boolean

        ' As in Merge, this flag only moves to False, and every cell is still scanned after a
        ' mismatch.
        Dim equal As Boolean = True

        ' If either table reference is null, return True if
        ' both are null, False if only one is null.
        If t1 Is Nothing OrElse t2 Is Nothing Then
            Return t1 Is t2
        End If

        ' Compare column count.
        If t1.Columns.Count <> t2.Columns.Count Then
            Return False
        End If

        ' Compare row count.
        If t1.Rows.Count <> t2.Rows.Count Then
            Return False
        End If

        ' Compare all values.
        For row As Integer = 0 To t1.Rows.Count - 1
            ' Rows are paired by position. Two tables holding the same rows in a different order
            ' therefore compare as unequal.
            Dim r1 As DataRow = t1.Rows(row)
            Dim r2 As DataRow = t2.Rows(row)
            ' Columns are matched by index alone. Column names and types are never compared, only
            ' the count checked above.
            For col As Integer = 0 To t1.Columns.Count - 1
                ' A cell that is DBNull on one side only is unequal, and two DBNull cells are
                ' equal. Otherwise the values are compared late-bound. For example, DBNull against
                ' 5 is unequal on the first test, while 5 against 5 passes both tests.
                If IsDBNull(r1(col)) <> IsDBNull(r2(col)) OrElse (Not IsDBNull(r1(col)) AndAlso r1(col) <> r2(col)) Then
                    equal = False
                End If
            Next
        Next

        Return equal
    End Function
End Structure

''' <summary>
''' Pairs a scanner value with a licence value. Both are set only through the constructor and
''' exposed read-only.
''' </summary>
Public Class scannerSNOs
    Private _Scanner As String
    Private _Licence As String

    Public ReadOnly Property Scanner() As String
        Get
            Return Me._Scanner
        End Get
    End Property

    Public ReadOnly Property Licence() As String
        Get
            Return Me._Licence
        End Get
    End Property

    Public Sub New(ByVal Scanner As String, ByVal Licence As String)
        Me._Scanner = Scanner
        Me._Licence = Licence
    End Sub
End Class
''' <summary>
''' Holds one licence record. Every value is fixed at construction except Licencecode, which callers
''' may replace afterwards through its setter.
''' </summary>
Public Class licenceInfo
    Private _Scanner As String
    Private _ScannerKey As String
    Private _Sno As String
    Private _Company As String
    Private _City As String
    Private _AppType As String
    Private _LicType As String
    Private _Licencecode As String

    Public ReadOnly Property Scanner() As String
        Get
            Return Me._Scanner
        End Get
    End Property
    Public ReadOnly Property Sno() As String
        Get
            Return Me._Sno
        End Get
    End Property
    Public ReadOnly Property AppType() As String
        Get
            Return Me._AppType
        End Get
    End Property
    Public ReadOnly Property LicType() As String
        Get
            Return Me._LicType
        End Get
    End Property
    Public ReadOnly Property Company() As String
        Get
            Return Me._Company
        End Get
    End Property
    Public ReadOnly Property City() As String
        Get
            Return Me._City
        End Get
    End Property
    ''' <summary>
    ''' This is the only writable property of the class, so a licence code can be assigned after the
    ''' object has been built.
    ''' </summary>
    Public Property Licencecode() As String
        Get
            Return Me._Licencecode
        End Get
        Set(ByVal value As String)
            Me._Licencecode = value
        End Set
    End Property
    Public ReadOnly Property ScannerKey() As String
        Get
            Return Me._ScannerKey
        End Get
    End Property

    ''' <summary>
    ''' The parameter order is Scanner, Sno, AppType, LicType, Company, City, LicenceCode and
    ''' finally ScannerKey, which differs from the field order. Positional callers must follow the
    ''' parameter order.
    ''' </summary>
    Public Sub New(ByVal Scanner As String, ByVal Sno As String, ByVal AppType As String, ByVal LicType As String, ByVal Company As String, ByVal City As String, ByVal LicenceCode As String, ByVal ScannerKey As String)
        Me._ScannerKey = ScannerKey
        Me._Scanner = Scanner
        Me._Sno = Sno
        Me._AppType = AppType
        Me._LicType = LicType
        Me._Company = Company
        Me._City = City
        Me._Licencecode = LicenceCode
    End Sub
End Class
