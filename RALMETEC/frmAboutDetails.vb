' Fills a details window on load with an INI-style text report of application, licence and
' last-error values taken from modDeclarations. The folders themselves appear in six link labels.
' Clicking a link in the text box or any label opens that target through ExecShell and closes the
' window, and cmd3 only closes it.
Imports System
Imports System.IO
Imports System.Configuration
Imports IWR_ALLG_WIN
Imports IWR_ALLG_WIN.IWR_WIN.IO

Public Class frmAboutDetails
    Private Sub frmAboutDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the folder of the per-user roaming-and-local configuration file is kept and shown
        ' as the user settings location; the file itself need not exist.
        Dim sAppData As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
        sAppData = Path.GetDirectoryName(sAppData)

        With rt
            .Text = "[Application]" & vbCrLf
            .Text &= "App=" & modDeclarations.ralmetec.sAppName & vbCrLf
            .Text &= "Version=" & modDeclarations.ralmetec.sVersion & " (" & modDeclarations.ralmetec.sVersionDate & ")" & vbCrLf
            .Text &= ("Profile=" & modDeclarations.ralmetec.sProfile & vbCrLf)
            .Text &= vbCrLf & "[Licence]" & vbCrLf
            .Text &= "App.Type=" & modDeclarations.licence.sAppType & vbCrLf
            .Text &= "Lic.Type=" & modDeclarations.licence.sLicenceType & vbCrLf
            .Text &= "Company=" & modDeclarations.licence.sCompany & vbCrLf
            ' Current and old fingerprint are shown together, separated by a slash.
            .Text &= "Fingerprint=" & modDeclarations.ralmetec.sFingerprint & "/" & modDeclarations.ralmetec.sFingerprint_old & vbCrLf
            .Text &= vbCrLf & "[Misc]" & vbCrLf
            .Text &= "LastError=" & modDeclarations.ralmetec.sLastError & vbCrLf
            .Text &= vbCrLf & "[Paths]" & vbCrLf
            ' These path keys get no values in the text; LinkLabel1 to LinkLabel6 below hold the
            ' paths in the same order as these keys.
            .Text &= "Execute= " & vbCrLf
            .Text &= "Applicaton Data=" & vbCrLf
            .Text &= "Profiles=" & vbCrLf
            .Text &= "Backups=" & vbCrLf
            .Text &= "Logs=" & vbCrLf
            .Text &= "User Settings=" & vbCrLf
        End With


        With LinkLabel1
            .Text = modDeclarations.ralmetec.sPathProg
        End With

        With LinkLabel2
            .Text = modDeclarations.ralmetec.sPathApp
        End With

        With LinkLabel3
            .Text = modDeclarations.ralmetec.sPathProfile
        End With

        With LinkLabel4
            ' Plain concatenation, so a sPathMyDoc that already ends in a backslash yields a
            ' doubled separator.
            .Text = modDeclarations.ralmetec.sPathMyDoc & "\tmp"
        End With

        With LinkLabel5
            .Text = Logging.IWRLogManager.getInstance().LogFolder
        End With

        With LinkLabel6
            .Text = sAppData
        End With


    End Sub

    Private Sub cmd3_Click(sender As Object, e As EventArgs) Handles cmd3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' LinkText is the link the RichTextBox detected in its text; the window closes after the link
    ''' is handed to ExecShell.
    ''' </summary>
    Private Sub rt_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles rt.LinkClicked
        ExecShell(e.LinkText, "", ProcessWindowStyle.Normal)
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all six labels; it opens the sender's Text, so whatever Load put in a
    ''' label is exactly what gets launched.
    ''' </summary>
    Private Sub LinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked, LinkLabel6.LinkClicked, LinkLabel5.LinkClicked, LinkLabel3.LinkClicked, LinkLabel2.LinkClicked, LinkLabel1.LinkClicked
        ExecShell(CType(sender, LinkLabel).Text, "", ProcessWindowStyle.Normal)
        Me.Close()
    End Sub
End Class
