Imports RALMETEC.LicServiceRef
Imports IWR_ALLG_WIN.IWR_WIN
Imports Logging

''' <summary>
''' Licence and update class. Licences come from the licence server (LicServiceRef) and are kept
''' in lic.ini beside global.ini: section [workstation] (serial = licence data) and section
''' [scanner] (scanner serial = licence). A key counts only when the licence server confirms
''' it; without a licence a profile runs only in the 30-day trial that Demozeit counts (joined
''' from RalmetecV5's check_LicencePC and getScannerLicences).
''' </summary>
Public Class cReg

    Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(cReg))
    Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(cReg))

    Private Const KEY_SALT As String = "081507264959104711RALMETEC"

    Private ReadOnly Property sLicIni As String
        Get
            Return ralmetec.sPathApp & "\lic.ini"
        End Get
    End Property

    Private Function newClient() As LizenzServiceClient
        Return New LizenzServiceClient()
    End Function

#Region "Licence info"

    ''' <summary>
    ''' Fills the licence structure: from the first workstation licence when there is one, else
    ''' from the licence settings; type "none" without any licence. The trial start is kept in
    ''' global.ini [LIC] DEMO.
    ''' </summary>
    Public Sub fillLicenceMainInfo()
        Dim appConf As AppData = AppData.getInstance()
        Dim lics As List(Of licenceInfo) = getWorkstationLicences()
        With licence
            .sProgram = ralmetec.sAppName
            .sFPrint = ralmetec.sFingerprint
            .sDistributor = appConf.pDistributor
            If lics.Count > 0 Then
                .sCompany = lics(0).Company
                .sCity = lics(0).City
                .sAppType = lics(0).AppType
                .sLicenceType = lics(0).LicType
                .sSno = lics(0).Sno
            Else
                .sCompany = appConf.pCompany
                .sCity = appConf.pCity
                .sAppType = If(appConf.pAppType = "", "FULL", appConf.pAppType)
                .sLicenceType = If(appConf.pLicType = "", "none", appConf.pLicType)
                .sSno = ""
            End If
            ' A trial started in this session is kept; global.ini gets it when the program ends.
            If String.IsNullOrEmpty(.sLicenceDemo) Then .sLicenceDemo = IO.INIRead(ralmetec.sPathApp & "\global.ini", "LIC", "DEMO", appConf.pLicDemo)
        End With
    End Sub

    ''' <summary>
    ''' True when the licence server confirms sKey as the licence code of serial sSno for the
    ''' company and city that sData starts with. Keys are not computed here: with no serial, no
    ''' answer or a refusal, the key does not count.
    ''' </summary>
    Public Function IsKeyOK(ByVal sKey As String, ByVal sSno As String, ByVal sData As String) As Boolean
        If String.IsNullOrEmpty(sKey) OrElse String.IsNullOrEmpty(sSno) Then Return False
        Try
            Dim ret As retLicenceData = newClient().getLicense(ralmetec.sAppName, sSno, ralmetec.sFingerprint, ralmetec.sVersion, ralmetec.sLanguage, Environment.MachineName)
            Return ret IsNot Nothing AndAlso ret.Retcode = licenseRetCodes.Ok AndAlso ret.Licencecode = sKey AndAlso
                (sData & "").StartsWith(ret.Company & ret.City)
        Catch ex As Exception
            errorLogger.Error("IsKeyOK", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The licence check of the profile's scanner, run on every profile load. Without a valid
    ''' licence frmRegPC offers the licence dialog or, while the 30-day trial lasts, Continue
    ''' (the program then runs in demo mode). False ends the profile load.
    ''' </summary>
    Public Function checkLicencePC(ByVal myScanner As Scanner) As Boolean
        Dim bProblem As Boolean
        Dim bReturn As Boolean = True

        ralmetec.bDemoMode = False

        Do
            bProblem = False
            fillLicenceMainInfo()
            Dim bKeyOK As Boolean = False
            If licence.sLicenceType = "scanner" Then
                ' Scanner licences: one of the stored scanner serials must hold a valid licence.
                For Each sn As scannerSNOs In getScannerLicences()
                    If IsKeyOK(sn.Licence, sn.Scanner, licence.sCompany & licence.sCity & KEY_SALT & "SCANNER" & sn.Scanner) Then bKeyOK = True : Exit For
                Next
            Else
                Dim sKey As String = ""
                Dim sSno As String = ""
                For Each li As licenceInfo In getWorkstationLicences()
                    If li.Scanner = profile.sScanner OrElse li.ScannerKey = profile.sScanner Then
                        sKey = li.Licencecode
                        sSno = li.Sno
                        Exit For
                    End If
                Next
                If sKey = "" Then sKey = getScannerCodeSetting(profile.sScanner)

                Dim fingerprint As String = If(licence.sLicenceType = "company", "", ralmetec.sFingerprint)
                bKeyOK = IsKeyOK(sKey, sSno, licence.sCompany & licence.sCity & KEY_SALT & licence.sAppType & fingerprint & profile.sScanner)
            End If

            If Not bKeyOK Then
                Dim dlg As New frmRegPC
                dlg.Icon = ralmetec.Icon
                dlg.iStrScanner = profile.sScanner
                dlg.frmInit()

                dlg.ShowDialog()
                If dlg.iLizPressed Then
                    Dim frmCont As New frmContainer
                    Dim ucRegScanner As New uc_Set_License(myScanner)

                    frmCont.pSubForm = ucRegScanner
                    frmCont.ShowDialog()
                    bProblem = True
                ElseIf dlg.iCancelPressed OrElse Not dlg.iWeiterPressed OrElse New Demozeit().check_Demozeit("RALMETEC_V7" & profile.sScanner) <= 0 Then
                    ' Only Continue while trial days are left keeps the program running.
                    bReturn = False
                Else
                    ralmetec.bDemoMode = True
                End If
            End If
        Loop Until bProblem = False

        Return bReturn
    End Function

    Private Function getScannerCodeSetting(ByVal sScanner As String) As String
        Dim a As AppData = AppData.getInstance()
        Select Case sScanner
            Case "OPN" : Return a.pCodeOpn
            Case "OPN2002" : Return a.pCodeOpn2002
            Case "OPNLAN" : Return a.pCodeOPNLAN
            Case "CS1504" : Return a.pCodeCs1504
            Case "CS3000" : Return a.pCodeCs3000
            Case "CS4070" : Return a.pCodeCs4070
            Case "COMDEVICE" : Return a.pCodeComDevice
            Case "CLAB" : Return a.pCodeCipherlab
            Case "SMARTSCANNDY" : Return a.pCodeScanndy
            Case "PELNERO" : Return a.pCodePELNERO
            Case "CE" : Return a.pCodeCE
            Case "ANDROID" : Return a.pCodeAndroid
        End Select
        Return ""
    End Function

#End Region

#Region "Licence lists"

    ''' <summary>The scanner licences of lic.ini [scanner], serial and licence.</summary>
    Public Function getScannerLicences() As List(Of scannerSNOs)
        Dim listOfSNOs As New List(Of scannerSNOs)
        For Each sSno As String In IO.INIRead(sLicIni, "scanner").Split(ControlChars.NullChar)
            If sSno = "" Then Continue For
            listOfSNOs.Add(New scannerSNOs(sSno, IO.INIRead(sLicIni, "scanner", sSno, "")))
        Next
        Return listOfSNOs
    End Function

    ''' <summary>The workstation licences of lic.ini [workstation].</summary>
    Public Function getWorkstationLicences() As List(Of licenceInfo)
        Dim list As New List(Of licenceInfo)
        For Each sSno As String In IO.INIRead(sLicIni, "workstation").Split(ControlChars.NullChar)
            If sSno = "" Then Continue For
            Dim v() As String = (IO.INIRead(sLicIni, "workstation", sSno, "") & "||||||").Split("|"c)
            list.Add(New licenceInfo(v(0), sSno, v(1), v(2), v(3), v(4), v(5), v(6)))
        Next
        Return list
    End Function

    Public Sub writeWorkstationLicences(ByVal list As List(Of licenceInfo))
        IO.INIWrite(sLicIni, "workstation", Nothing, Nothing)
        For Each li As licenceInfo In list
            IO.INIWrite(sLicIni, "workstation", li.Sno, String.Join("|", li.Scanner, li.AppType, li.LicType, li.Company, li.City, li.Licencecode, li.ScannerKey))
        Next
        fillLicenceMainInfo()
    End Sub

    ''' <summary>
    ''' Removes the licence in row iPos of the grid (iCount rows): a scanner licence by its serial
    ''' sComp; a workstation licence sLic only after the licence server has released it.
    ''' </summary>
    Public Sub deleteLicence(ByVal sLic As String, ByVal sComp As String, ByVal iPos As Integer, ByVal iCount As Integer)
        If licence.sLicenceType = "scanner" Then
            IO.INIWrite(sLicIni, "scanner", sComp, Nothing)
            Return
        End If
        Dim list As List(Of licenceInfo) = getWorkstationLicences()
        If list.Count <> iCount OrElse iPos < 0 OrElse iPos >= list.Count OrElse list(iPos).Sno <> sLic Then Return
        Dim sMsg As String
        Try
            Dim ret As retData = newClient().deactivateLicense(ralmetec.sAppName, sLic, ralmetec.sFingerprint, ralmetec.sLanguage, Environment.MachineName)
            If ret IsNot Nothing AndAlso ret.Retcode Then
                list.RemoveAt(iPos)
                writeWorkstationLicences(list)
                Return
            End If
            sMsg = If(ret Is Nothing, "", ret.Message)
        Catch ex As Exception
            errorLogger.Error("deleteLicence", ex)
            sMsg = ex.Message
        End Try
        Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Liz1"), vbCrLf), MsgBoxStyle.Critical, translate.GetString("uc_Set_License1"), translate.GetString("uc_Set_License1"), sMsg, False)
    End Sub

#End Region

#Region "Registration"

    ''' <summary>
    ''' Registers the licence of a scanner serial (or "new": one typed in frmRegScanner). The
    ''' licence is stored in lic.ini [scanner] only when it is valid.
    ''' </summary>
    Public Function checkScannerLicence(ByVal sSno As String) As Boolean
        Dim frm As New frmRegScanner
        frm.iStrScannerID = sSno
        frm.frmInit()
        frm.ShowDialog()
        If Not frm.iBPressed Then Return False
        Dim sSerial As String = frm.iStrScannerID
        Dim sKey As String = (frm.txt1.Text & frm.txt2.Text & frm.txt3.Text & frm.txt4.Text).Trim
        If IsKeyOK(sKey, sSerial, licence.sCompany & licence.sCity & KEY_SALT & "SCANNER" & sSerial) Then
            IO.INIWrite(sLicIni, "scanner", sSerial, sKey)
            Return True
        End If
        Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Liz1"), vbCrLf), MsgBoxStyle.Critical, "Meldung", "", "SNO=" & sSerial, False)
        Return False
    End Function

    ''' <summary>
    ''' Asks the licence server for the licence of serial sSno on this PC. Nothing when refused:
    ''' sMsg then holds the server's message; retLicData holds the whole reply.
    ''' </summary>
    Public Function getLicFromWeb(ByVal sSno As String, ByRef sMsg As String, ByRef retLicData As retLicenceData) As licenceInfo
        retLicData = newClient().getLicense(ralmetec.sAppName, sSno, ralmetec.sFingerprint, ralmetec.sVersion, ralmetec.sLanguage, Environment.MachineName)
        If retLicData Is Nothing Then
            sMsg = String.Format(translate.GetString("Err_Liz1"), vbCrLf)
            Return Nothing
        End If
        If retLicData.Retcode <> licenseRetCodes.Ok Then
            sMsg = retLicData.Message
            Return Nothing
        End If
        Return New licenceInfo(retLicData.Scanner, sSno, retLicData.Applicationtype, retLicData.Licencetype, retLicData.Company, retLicData.City, retLicData.Licencecode, retLicData.Scanner)
    End Function

    ''' <summary>True when the licence's code is valid for its data on this PC.</summary>
    Public Function checkWorkstationLicence(ByVal li As licenceInfo) As Boolean
        If li Is Nothing Then Return False
        Dim fingerprint As String = If(li.LicType = "company", "", ralmetec.sFingerprint)
        Return IsKeyOK(li.Licencecode, li.Sno, li.Company & li.City & KEY_SALT & li.AppType & fingerprint & li.Scanner)
    End Function

    ''' <summary>
    ''' Offline registration: the code sFsc sent for serial sSno, company and city. Nothing when
    ''' it is not valid.
    ''' </summary>
    Public Function getLicFromFsc(ByVal sFsc As String, ByVal sSno As String, ByVal sCompany As String, ByVal sCity As String) As licenceInfo
        Dim li As New licenceInfo("", sSno, "FULL", "workstation", sCompany, sCity, sFsc.Trim, "")
        If checkWorkstationLicence(li) Then Return li
        Return Nothing
    End Function

#End Region

#Region "Update"

    ''' <summary>
    ''' Asks the licence server for a newer version. When one exists and the user agrees, its
    ''' page (http or https only) is opened and True is returned. bShowMessages shows the
    ''' server's message and errors too (manual check).
    ''' </summary>
    Public Function checkUpdate(ByVal bShowMessages As Boolean) As Boolean
        Try
            Dim ret As retUpdate = newClient().checkForUpdates(ralmetec.sAppName, ralmetec.sVersion, licence.sSno, ralmetec.sFingerprint, ralmetec.sLanguage, Environment.MachineName)
            If ret Is Nothing Then Throw New InvalidOperationException("checkForUpdates")
            Select Case ret.Retcode
                Case updateRetCodes.UpdateAvailable
                    If Windows.Forms.Message_Box(ret.Message, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, ralmetec.sAppName, "", "", False) = MsgBoxResult.Yes Then
                        Dim sUrl As String = If(String.IsNullOrEmpty(ret.SetupUrl), ret.UpdateUrl, ret.SetupUrl)
                        Dim uri As Uri = Nothing
                        If Uri.TryCreate(sUrl, UriKind.Absolute, uri) AndAlso (uri.Scheme = Uri.UriSchemeHttp OrElse uri.Scheme = Uri.UriSchemeHttps) Then
                            IO.ExecShell(uri.AbsoluteUri, "", ProcessWindowStyle.Normal)
                            Return True
                        End If
                        Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical, ralmetec.sAppName, "", "", False)
                    End If
                Case updateRetCodes.Error
                    If bShowMessages Then Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical, ralmetec.sAppName, "", ret.Message, False)
                Case Else
                    If bShowMessages AndAlso Not String.IsNullOrEmpty(ret.Message) Then Windows.Forms.Message_Box(ret.Message, MsgBoxStyle.Information, ralmetec.sAppName, "", "", False)
            End Select
        Catch ex As Exception
            errorLogger.Error("checkUpdate", ex)
            If bShowMessages Then Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical, ralmetec.sAppName, "", ex.Message, False)
        End Try
        Return False
    End Function

#End Region

End Class
