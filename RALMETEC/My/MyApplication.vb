Imports IWR_ALLG_WIN

Namespace My
Partial Friend Class MyApplication

    Private Sub MyApplication_Startup(ByVal Sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup

        If My.Application.CommandLineArgs.Count > 0 Then

            For Each sParam As String In My.Application.CommandLineArgs

                ' Switches are matched case-insensitively, but this also uppercases the timeout
                ' value taken from them. The profile name keeps its case (sValue): it names a file,
                ' and file names differ by case on Linux.
                Dim sValue As String = sParam.Trim
                sParam = sParam.ToUpper.Trim

                If sParam = "/DEBUG" Then
                    modDeclarations.ralmetec.bDebugging = True
                End If

                If sParam.StartsWith("/PROFILE=") Then
                    modDeclarations.ralmetec.sProfile = sValue.Substring("/PROFILE=".Length)
                    ' Removes quotes left in a quoted profile value, e.g. /PROFILE="Scan A"
                    ' becomes Scan A.
                    modDeclarations.ralmetec.sProfile = modDeclarations.ralmetec.sProfile.Replace(ChrW(34), "")
                End If

                If sParam.StartsWith("/STARTMODE=") Then
                    Dim sMode = IWR_WIN.Text.WertAusString(sParam & "*", "/STARTMODE=", "*", False, "")
                    Select Case sMode
                        Case "MINIMIZED"
                            My.Settings.formMinimiert = True
                            modDeclarations.ralmetec.bPollingBetrieb = True

                        Case "POLLING"
                            modDeclarations.ralmetec.bPollingBetrieb = True

                        Case "FILEPOLLING"
                            modDeclarations.ralmetec.bPollFileStarted = True
                            modDeclarations.ralmetec.bPollingBetrieb = True

                        ' An unknown mode turns off minimized and polling start, so a later
                        ' /STARTMODE overrides an earlier one.
                        Case Else ' Nicht implementiert 
                            My.Settings.formMinimiert = False
                            modDeclarations.ralmetec.bPollingBetrieb = False

                    End Select
                End If

                If sParam.StartsWith("/CLOSEAFTERIMPORT=") Then
                    ' Any value after "=" is ignored; even /CLOSEAFTERIMPORT=NO turns this on.
                    modDeclarations.ralmetec.closeAfterImport = True
                End If

                If sParam.StartsWith("/CLOSEAFTERTIMEOUT=") Then
                    Dim strCloseAfterTimeOut = IWR_WIN.Text.WertAusString(sParam & "*", "/CLOSEAFTERTIMEOUT=", "*", False, "")
                    ' Val reads only the leading number: "30S" gives 30, and "ABC" gives 0.
                    modDeclarations.ralmetec.closeAfterTimeOut = CInt(Val(strCloseAfterTimeOut))
                End If

            Next

        End If

        '=====================================================================
        'Wenn das Programm gestartet wird, dass Startdatum in den ActualData
        '=====================================================================
        modDeclarations.ralmetec.appStarted = Now
        '=====================================================================

    End Sub

End Class
End Namespace
