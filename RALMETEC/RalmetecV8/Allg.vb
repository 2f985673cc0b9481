Imports ErrorHandler2
Imports Logging
Imports IWR_ALLG_WIN
Imports System.IO
Imports System.Web
Imports System.Media
Imports RALMETEC.WELNOLIN

Namespace RalmetecV8
    Partial Public Class Allg

        ''' <summary>
        ''' Sets up the shared loggers, exception manager and native SendMessage import of Allg, and
        ''' loads the global program configuration. read_ConfigGlobal fills the shared ralmetec
        ''' settings from AppData, environment folders, the Dropbox host file, global.ini and the
        ''' licence registry. Any exception during loading clears the wait cursor, logs and shows
        ''' the error, and returns False.
        ''' </summary>
        Private Shared dtTable As DataTable

        Private Shared logmanager As IWRLogManager = IWRLogManager.getInstance
        Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(Allg))
        Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(Allg))
        Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager

#Region "SendMessag"
        ''' <summary>
        ''' Used by HourGlass.Enabled to send WM_SETCURSOR to the active form.
        ''' </summary>
        Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
#End Region

        Public Shared Function read_ConfigGlobal() As Boolean
            ' Only the exception path below overrides this, so True is returned whenever every
            ' step completes.
            read_ConfigGlobal = True
            Dim globalini As String
            Dim myReg As New cReg

#Region "Config-File-Pfad ermitteln und einlesen"

            Try

                ' The level is raised first so the steps below already log at debug level.
                If ralmetec.bDebugging Then logmanager.setLoggingLevel(logger, IWRLogManager.LOGLEVEL_DEBUG)

                Dim appData As AppData = AppData.getInstance

                With ralmetec

                    .sLanguage = appData.pLanguage
                    .sPathProg = IWR_WIN.IO.Get_CurrentDirectory()
                    Dim sDrive As String = Environment.GetEnvironmentVariable("SystemDrive")

                    .sPathApp = sDrive & "\my Documents\Device Communicator"
                    .sPathProfile = .sPathApp & "\Profiles\"

                    .sPathMyDoc = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ixsaNia\RALMETEC"
                    If Not System.IO.Directory.Exists(ralmetec.sPathMyDoc) Then System.IO.Directory.CreateDirectory(ralmetec.sPathMyDoc)

                    .bWebShopLoginRemember = appData.pWebshopLoginRemember
                    ' Even without Dropbox, sDropBoxPath is set to the dat folder under sPathApp.
                    .bDropBoxExist = get_DropboxFolder(.sDropBoxPath)
                    .sActWebShopUser = appData.pWebshopUser
                    .sActWebShopPWord = appData.pWebshopPassword
                    ' Only a stored password wrapped as "crypt[...]" is decrypted; any other value
                    ' is used as stored.
                    If .sActWebShopPWord.StartsWith("crypt[") Then
                        Dim sCrypt As String = IWR_WIN.Text.get_WertAusString(.sActWebShopPWord, "crypt[", "]", False)
                        .sActWebShopPWord = IWR_WIN.Allg.deCryptStringWith3Des(sCrypt, "RALMETEC")
                    End If

                    ' The stored value must equal today's date as ddMMyyyy, so developer mode
                    ' applies only on that day.
                    If appData.pDevMode = Format(Now, "ddMMyyyy") Then .bDeveloperMode = True
                    globalini = ralmetec.sPathApp & "\global.ini"
                    ' An already set profile is kept; global.ini is read only when none is set,
                    ' falling back to "Default".
                    If .sProfile = "" Then .sProfile = IWR_WIN.IO.INIRead(globalini, "GLOBAL", "PROFILE", "Default")
                    .checkForUpdate = appData.pCheckForUpdates
                    myReg.fillLicenceMainInfo()

                End With

            Catch ex As Exception

                ' Clears the wait cursor so the error dialog shows the normal cursor.
                System.Windows.Forms.Application.UseWaitCursor = False
                errorLogger.Error("read_ConfigGlobal", ex)
                exManager.handleException("Exception " + ex.Message + " occured while starting the application", "Problem while reading the global Configuration", "Call Support", ex, ErrorHandler2.ErrorMessageDialog.ErrorButtons.OK)
                Return False
            End Try

#End Region

        End Function

    End Class
End Namespace
