' Reads scanner capability settings from the application configuration into the shared scDevice,
' loads add-on DLLs from the program's AddOns folder, finds the local Dropbox folder, and runs a
' send profile's follow-up actions: messages, external programs and resetting the shared
' ralmetec.appVar values. The array overload of doAction_AfterSend turns its data into a DataTable
' and hands it to the DataTable overload, which fills in variables through replace_Variable.
' Failures are written to errorLogger, and add-on failures also go to ralmetec.sLastError. The
' class also starts and stops Windows services, copies tables as all-string columns, deletes old
' files, and provides a disposable wait-cursor scope.
Imports System.IO
Imports System.ServiceProcess
Imports Logging
Imports ErrorHandler2
Imports IWR_ALLG_WIN

Namespace RalmetecV8
Partial Public Class Allg

#Region "Add On"
  ''' <summary>
  ''' Looks up the section "scanner/" plus the lower-cased model, so model "ABC" reads
  ''' "scanner/abc". Each key sets one scDevice field. Flags become True only when the value is
  ''' exactly "true", and any other text gives False. The "event" key goes through CBool instead, so
  ''' it accepts "True"/"False" in any case and numeric text, and throws on other text. If the
  ''' section is missing, fields keep their earlier values and only the defaults below are applied.
  ''' </summary>
  Public Shared Sub setScannerDevice(ByVal sScannerModel As String)
    With scDevice
      .sScannerModel = sScannerModel
      Dim nvc As System.Collections.Specialized.NameValueCollection
      nvc = System.Configuration.ConfigurationManager.GetSection("scanner/" & sScannerModel.ToLower)
      If nvc IsNot Nothing Then
        For i As Integer = 0 To nvc.Count - 1
          Dim value As String
          value = nvc(i) & "|"
          Dim [type] As String
          [type] = IWR_WIN.Text.WertAusString(value, "type=", "|", False, "")
          If nvc.Keys(i) = "need_port" Then .sNeedPort = nvc(i)
          If nvc.Keys(i) = "need_parameter" Then .bNeedParameter = (nvc(i) = "true")
          If nvc.Keys(i) = "default_baud" Then .sDefaultBaud = nvc(i)
          If nvc.Keys(i) = "send_file" Then .bWithSendFile = (nvc(i) = "true")
          If nvc.Keys(i) = "sync_automatic" Then .bWithSyncAutomatic = (nvc(i) = "true")
          If nvc.Keys(i) = "sno" Then .bWithSno = (nvc(i) = "true")
          If nvc.Keys(i) = "desc" Then .sScannerName = nvc(i)
          If nvc.Keys(i) = "receive_file" Then .bWithReceiveFile = (nvc(i) = "true")
          If nvc.Keys(i) = "path_structure" Then .bWithPathStructure = (nvc(i) = "true")
          If nvc.Keys(i) = "delete" Then .bWithDelete = (nvc(i) = "true")
          If nvc.Keys(i) = "clock" Then .bWithClock = (nvc(i) = "true")
          If nvc.Keys(i) = "multi_parameter" Then .bMultiParam = (nvc(i) = "true")
          If nvc.Keys(i) = "cfg_from_scanner" Then .bCfgFromScanner = (nvc(i) = "true")
          If nvc.Keys(i) = "event" Then .bWithEvents = CBool(nvc(i))
          If nvc.Keys(i) = "typeof_communication" Then .sTypeOfCommunication = nvc(i)
        Next
      End If
      ' VB string comparison treats Nothing as equal to String.Empty, so both an unset and an
      ' empty baud become "0".
      If .sDefaultBaud = String.Empty Then .sDefaultBaud = "0"
      ' Only the exact text "false" sets the port to "-1", and any other need_port value leaves
      ' sPort unchanged.
      If .sNeedPort = "false" Then .sPort = "-1"

      If Not .bNeedParameter Then .sPortParameter = ""

    End With
  End Sub

#End Region

  ''' <summary>
  ''' Expects the bare DLL name: "Foo" resolves to sPathProg &amp; "\AddOns\Foo.dll". On a missing
  ''' file it sets sLastError, shows a critical message box and returns Nothing. On a load exception
  ''' it logs the message together with the inner message, sets sLastError, passes the error to
  ''' exManager and also returns Nothing. Callers must therefore check the result for Nothing.
  ''' </summary>
  Public Shared Function loadAddOn(addOnDll As String) As AddOnInterface.IAddOn

    Dim pathOfDll As String = String.Concat(ralmetec.sPathProg, "\AddOns\", addOnDll, ".dll")
    If Not IO.File.Exists(pathOfDll) Then
      ralmetec.sLastError = String.Format(translate.GetString("Err_AddOnInit"), addOnDll)
      IWR_WIN.Windows.Forms.Message_Box(String.Concat(String.Format(translate.GetString("Err_AddOnInit"), addOnDll), vbNewLine, vbNewLine, String.Format(translate.GetString("Err_AddOnCheckInit"), pathOfDll)), MsgBoxStyle.Critical, translate.GetString("Allg_Warnung"), "", "", False)
    Else
      Try
        Return webAddOnFactory.getAddOn(pathOfDll)
      Catch ex As Exception
        Dim errmsg As String = ex.Message
        If ex.InnerException IsNot Nothing Then
          errmsg &= ", " & ex.InnerException.Message
        End If
        errorLogger.Error(errmsg, ex)
        ralmetec.sLastError = String.Format(translate.GetString("Err_AddOnInit"), addOnDll)
        ' The inner exception usually carries the real load error, so the user sees that message
        ' when it exists.
        Dim innerMsg As String = If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message)
        exManager.handleException(String.Format(String.Concat(translate.GetString("Err_AddOnInit"), vbNewLine, innerMsg), addOnDll), String.Format(translate.GetString("Err_AddOnCheckInit"), pathOfDll), translate.GetString("Err_Web4"), ex, ErrorMessageDialog.ErrorButtons.OK)
      End Try
    End If
    Return Nothing
  End Function

#Region "Dropbox"
  ''' <summary>
  ''' Always assigns sDropBoxPath, starting from sPathApp &amp; "\dat\", and returns True only when
  ''' host.db exists and its second line decodes from Base64 as UTF-8. Any failure, such as a file
  ''' with fewer than two lines or invalid Base64, is swallowed silently and keeps the default path.
  ''' </summary>
  Public Shared Function get_DropboxFolder(ByRef sDropBoxPath As String) As Boolean
    Dim bDropBox As Boolean = False

    sDropBoxPath = ralmetec.sPathApp & "\dat\"
    ' Dropbox-Verzeichnis aus %APPDATA%\Dropbox\host.db
    Dim sDropHostFile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\\Dropbox\\host.db"
    Try
      If IO.File.Exists(sDropHostFile) Then
        ' Die 2. Zeile ist das Dropbox-Verzeichnis, Base 64 codiert
        Dim sCoded As Object = Convert.FromBase64String(IO.File.ReadAllLines(sDropHostFile)(1))
        sDropBoxPath = System.Text.Encoding.UTF8.GetString(sCoded)
        bDropBox = True
      End If
    Catch ex As Exception
    End Try
    ' Callers can append file names directly, because the path is guaranteed to end with a
    ' backslash.
    If Not sDropBoxPath.EndsWith("\") Then sDropBoxPath &= "\"
    Return bDropBox
  End Function

#End Region

#Region "Action"


  ''' <summary>
  ''' Action nach Senden durchführen.
  ''' </summary>
  Public Shared Sub doAction_AfterSend(ByVal actProfile As profile_structure, actDt As DataTable, bSuccess As Boolean)
    Dim exProg As String

    With actProfile

      ' The message and program actions run only when the profile enables actions. Success and
      ' failure each have their own message and program, and each is skipped when its text is
      ' empty. Program path and parameters are resolved through replace_Variable on actDt with the
      ' third argument 0.
      If .nbActionEnabled Then
        If bSuccess Then
          If .nbActionOkMsgEnabled AndAlso .nbActionOkMsg <> String.Empty Then
            ' ShowDialog blocks until the user closes the form or pAutoClose ends it. Disposing
            ' right after releases the form's handle.
            Dim f As New frmHandledErrorMessage() With {
                                                .pMsgHead = translate.GetString("fMain_SendTo10"),
                                                .pMsgBody = actProfile.nbActionOkMsg,
                                                .pAutoClose = actProfile.nbActionAutoClose,
                                                .pIsError = False
                                              }
            f.ShowDialog()
            f.Dispose()
          End If
          If .nbActionOkAppEnabled AndAlso .nbActionOkExProg <> String.Empty Then
            exProg = replace_Variable(actDt, actProfile.nbActionOkExProg, 0)
            Dim exParam As String = replace_Variable(actDt, actProfile.nbActionOkExProgParam, 0)
            IWR_WIN.IO.ExecShell(exProg, exParam, ProcessWindowStyle.Normal)
          End If
        Else
          If .nbActionNOkMsgEnabled AndAlso .nbActionNOkMsg <> String.Empty Then
            Dim f As New frmHandledErrorMessage() With {
                                    .pMsgHead = translate.GetString("Err_DataSend1"),
                                    .pMsgBody = actProfile.nbActionNOkMsg,
                                    .pAutoClose = actProfile.nbActionAutoClose,
                                    .pIsError = True
                                  }
            f.ShowDialog()
            f.Dispose()
          End If
          If .nbActionNOkAppEnabled AndAlso .nbActionNOkExProg <> String.Empty Then
            exProg = replace_Variable(actDt, actProfile.nbActionNOkExProg, 0)
            Dim exParam As String = replace_Variable(actDt, actProfile.nbActionNOkExProgParam, 0)
            IWR_WIN.IO.ExecShell(exProg, exParam, ProcessWindowStyle.Normal)
          End If
        End If
      End If
      ' Runs whatever bSuccess and nbActionEnabled are: every app variable whose appSave flag is
      ' False is reset to the profile's value in the shared ralmetec fields.
      If actProfile.appSave1 = False Then ralmetec.appVar1 = actProfile.appVar1_Value
      If actProfile.appSave2 = False Then ralmetec.appVar2 = actProfile.appVar2_Value
      If actProfile.appSave3 = False Then ralmetec.appVar3 = actProfile.appVar3_Value
      If actProfile.appSave4 = False Then ralmetec.appVar4 = actProfile.appVar4_Value
      If actProfile.appSave5 = False Then ralmetec.appVar5 = actProfile.appVar5_Value
      If actProfile.appSave6 = False Then ralmetec.appVar6 = actProfile.appVar6_Value
      If actProfile.appSave7 = False Then ralmetec.appVar7 = actProfile.appVar7_Value
      If actProfile.appSave8 = False Then ralmetec.appVar8 = actProfile.appVar8_Value
      If actProfile.appSave9 = False Then ralmetec.appVar9 = actProfile.appVar9_Value
      If actProfile.appSave10 = False Then ralmetec.appVar10 = actProfile.appVar10_Value

    End With
  End Sub

  Public Shared Sub doAction_AfterSend(ByVal actProfile As profile_structure, arr(,) As String, bSuccess As Boolean)
    Dim dt As New DataTable("Scans")
    ' Columns are all typed String and named by get_FieldProperty(..., i, 1), one per profile
    ' field. An arr whose second dimension is empty yields a table with columns but no rows.
    For i As Integer = 0 To actProfile.FieldCount - 1
      dt.Columns.Add(get_FieldProperty(actProfile.FieldPropertyString, i, 1), GetType(String))
    Next
    ' arr is indexed (field, row). For example, arr(2, 4) yields 5 rows of 3 columns. The first
    ' dimension must not exceed actProfile.FieldCount, or row(ii) throws.
    For i As Integer = 0 To arr.GetUpperBound(1)
      Dim row As DataRow = dt.NewRow
      For ii As Integer = 0 To arr.GetUpperBound(0)
        row(ii) = arr(ii, i)
      Next
      dt.Rows.Add(row)
    Next
    doAction_AfterSend(actProfile, dt, bSuccess)
  End Sub

  ''' <summary>
  ''' An empty msg shows nothing. isOk only decides whether the same dialog is styled as an error.
  ''' </summary>
  Public Shared Sub doAction_AfterFieldCheck(isOk As Boolean, msg As String, autoclose As Integer)
    If msg <> String.Empty Then
      If isOk Then
        ' Action
        Dim f As New frmHandledErrorMessage() With {
                                    .pMsgHead = translate.GetString("fMain_SendTo12"),
                                    .pMsgBody = msg,
                                    .pAutoClose = autoclose,
                                    .pIsError = False
                                  }
        f.ShowDialog()
        f.Dispose()
      Else
        Dim f As New frmHandledErrorMessage() With {
                                    .pMsgHead = translate.GetString("fMain_SendTo12"),
                                    .pMsgBody = msg,
                                    .pAutoClose = autoclose,
                                    .pIsError = True
                                  }
        f.ShowDialog()
        f.Dispose()
      End If
    End If
  End Sub
#End Region

#Region "Win-Services"
  ''' <summary>
  ''' Exceptions from ServiceController, for example an unknown service name that fails when Status
  ''' is read, are logged here rather than rethrown.
  ''' </summary>
  Public Shared Function WinServiceStatus(serviceName As String) As ServiceProcess.ServiceControllerStatus
    'http://msdn.microsoft.com/en-us/library/system.serviceprocess.servicecontrollerstatus(v=vs.110).aspx
    Try
      Using sc1 As New ServiceController(serviceName)
        Return sc1.Status
      End Using
    Catch ex As Exception
      errorLogger.Error("WinServiceStatus", ex)
    End Try
  End Function

  ''' <summary>
  ''' Acts as start-or-restart. A stop that is pending gets up to 10 seconds to finish. A stopped
  ''' service is started, and any other state is stopped, waited on for up to 10 seconds and then
  ''' started. True only means the commands were issued, because Start does not wait for Running. A
  ''' WaitForStatus timeout throws, which is caught, logged and returned as False.
  ''' </summary>
  Public Shared Function WinServiceStart(serviceName As String) As Boolean
    Try
      Using sc1 As New ServiceController(serviceName)
        If sc1.Status.Equals(ServiceProcess.ServiceControllerStatus.StopPending) Then sc1.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(10))
        If sc1.Status.Equals(ServiceProcess.ServiceControllerStatus.Stopped) Then
          sc1.Start()
        Else
          sc1.Stop()
          sc1.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(10))
          sc1.Start()
        End If

        Return True
      End Using
    Catch ex As Exception
      errorLogger.Error("WinServiceStart", ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Stop is only requested and not awaited, so True does not mean the service has already stopped.
  ''' </summary>
  Public Shared Function WinServiceStop(serviceName As String) As Boolean
    Try
      Using sc1 As New ServiceController(serviceName)
        sc1.Stop()
        Return True
      End Using
    Catch ex As Exception
      errorLogger.Error("WinServiceStop", ex)
      Return False
    End Try
  End Function

#End Region

  ''' <summary>
  ''' Columns are created while the first row is processed, all as String, so a Nothing or row-less
  ''' input returns an empty "Scans" table without any columns. Values are converted to string by
  ''' the DataTable on assignment.
  ''' </summary>
  Public Shared Function copy_Datatable(dt As DataTable) As DataTable
    Dim dt_copy As New DataTable("Scans")
    Dim row As DataRow
    If Not dt Is Nothing Then
      For i As Integer = 0 To dt.Rows.Count - 1
        row = dt_copy.NewRow
        For ii As Integer = 0 To dt.Columns.Count - 1
          If i = 0 Then
            dt_copy.Columns.Add(dt.Columns(ii).ColumnName, GetType(String))
          End If
          row(ii) = dt.Rows(i).Item(ii)
        Next
        dt_copy.Rows.Add(row)
      Next
    End If
    Return dt_copy
  End Function

  ''' <summary>
  ''' The cutoff is midnight of today minus iDays, so iDays = 3 deletes matching files in the top
  ''' folder only that were last written before midnight three days ago. The first error, such as a
  ''' missing folder or a locked file, ends the whole loop and is logged.
  ''' </summary>
  Public Shared Sub delete_old_Files(strPfad As String, strWildcard As String, iDays As Integer)
    Try
      Dim f As String
      Dim strFiles() As String
      strFiles = Directory.GetFiles(strPfad, strWildcard)
      For Each f In strFiles
        If File.GetLastWriteTime(f) < DateTime.Today.AddDays(iDays * -1) Then
          File.Delete(f)
        End If
      Next
    Catch ex As Exception
      errorLogger.Error(translate.GetString("Err_bei") & " delete_old_Files", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Creating an instance turns on the application-wide wait cursor and Dispose turns it off, so it
  ''' is meant for a Using block. The state is the single Application.UseWaitCursor flag, so with
  ''' nested instances the first disposal already clears the cursor.
  ''' </summary>
  Class HourGlass
    Implements IDisposable
    Private disposedValue As Boolean = False        ' Ermittelt, ob Dispose bereits aufgerufen wurde.

    Public Sub New()
      Enabled = True
    End Sub

    Public Property Enabled() As Boolean
      Get
        Return Application.UseWaitCursor
      End Get
      Set(ByVal value As Boolean)
        Application.UseWaitCursor = value
        ' Sends a message to the active form's handle so its cursor changes at once, and DoEvents
        ' lets that show before the caller's long work blocks the UI thread.
        Dim f As Form = Form.ActiveForm
        If f IsNot Nothing Then
          If f.Handle <> 1 Then
            Allg.SendMessage(f.Handle, &H20, CInt(f.Handle), CType(1, IntPtr))
          End If
        End If
        Application.DoEvents()
      End Set
    End Property

    ''' <summary>
    ''' The flag makes repeated Dispose calls harmless: the cursor is reset only once.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
        Enabled = False
      End If
      Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub
#End Region

  End Class
End Class
End Namespace
