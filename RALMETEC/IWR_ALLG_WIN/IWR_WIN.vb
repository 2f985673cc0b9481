Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32

' The maker's general library IWR_ALLG_WIN, written from its call sites in this program (the
' older names WELNOLIN_ALLG_WIN.WELNOLIN_WIN and IWR point here too). Members whose body
' WELNOLIN/Allg.vb already holds call that body.
Namespace Global.IWR_ALLG_WIN.IWR_WIN

    ''' <summary>
    ''' INI files as Windows' GetPrivateProfileString / WritePrivateProfileString read and write
    ''' them: section and key names match case-insensitively, values are trimmed and lose
    ''' surrounding quotes, and the first match wins.
    ''' </summary>
    Public Module IO

        Private ReadOnly iniLock As New Object

        Private Function ReadLines(ByVal sFile As String) As List(Of String)
            If String.IsNullOrEmpty(sFile) OrElse Not System.IO.File.Exists(sFile) Then Return New List(Of String)
            Return New List(Of String)(System.IO.File.ReadAllLines(sFile, Encoding.Default))
        End Function

        ''' <summary>The section name of a "[name]" line, else Nothing.</summary>
        Private Function SectionOf(ByVal sLine As String) As String
            Dim t As String = sLine.Trim
            If t.StartsWith("[") AndAlso t.Contains("]") Then Return t.Substring(1, t.IndexOf("]"c) - 1).Trim
            Return Nothing
        End Function

        ''' <summary>Index of the section's header line, -1 when missing.</summary>
        Private Function FindSection(ByVal lines As List(Of String), ByVal sSection As String) As Integer
            For i As Integer = 0 To lines.Count - 1
                Dim s As String = SectionOf(lines(i))
                If s IsNot Nothing AndAlso String.Equals(s, sSection.Trim, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The key name of a "key=value" line, else Nothing.</summary>
        Private Function KeyOf(ByVal sLine As String) As String
            Dim t As String = sLine.Trim
            If t = "" OrElse t.StartsWith(";") OrElse Not t.Contains("=") Then Return Nothing
            Return t.Substring(0, t.IndexOf("="c)).Trim
        End Function

        ''' <summary>
        ''' With a key: its value, or sDefault when the file, section or key is missing. Without a
        ''' key (the 2-argument form): the section's key names, each followed by a NUL character.
        ''' </summary>
        Public Function INIRead(ByVal sFile As String, ByVal sSection As String, Optional ByVal sKey As String = Nothing, Optional ByVal sDefault As String = "") As String
            SyncLock iniLock
                Dim lines As List(Of String) = ReadLines(sFile)
                Dim iSec As Integer = FindSection(lines, sSection)
                If sKey Is Nothing Then
                    Dim sb As New StringBuilder
                    If iSec >= 0 Then
                        For i As Integer = iSec + 1 To lines.Count - 1
                            If SectionOf(lines(i)) IsNot Nothing Then Exit For
                            Dim k As String = KeyOf(lines(i))
                            If k IsNot Nothing Then sb.Append(k).Append(ChrW(0))
                        Next
                    End If
                    Return sb.ToString
                End If
                If iSec >= 0 Then
                    For i As Integer = iSec + 1 To lines.Count - 1
                        If SectionOf(lines(i)) IsNot Nothing Then Exit For
                        Dim k As String = KeyOf(lines(i))
                        If k IsNot Nothing AndAlso String.Equals(k, sKey.Trim, StringComparison.OrdinalIgnoreCase) Then
                            Dim v As String = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim
                            If v.Length >= 2 AndAlso (v(0) = """"c OrElse v(0) = "'"c) AndAlso v(v.Length - 1) = v(0) Then v = v.Substring(1, v.Length - 2)
                            Return v
                        End If
                    Next
                End If
                Return If(sDefault, "")
            End SyncLock
        End Function

        ''' <summary>
        ''' Writes key=value into the section, creating file and section as needed. A Nothing key
        ''' deletes the whole section, a Nothing value deletes the key.
        ''' </summary>
        Public Sub INIWrite(ByVal sFile As String, ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
            SyncLock iniLock
                Dim lines As List(Of String) = ReadLines(sFile)
                Dim iSec As Integer = FindSection(lines, sSection)
                Dim iEnd As Integer = lines.Count
                If iSec >= 0 Then
                    For i As Integer = iSec + 1 To lines.Count - 1
                        If SectionOf(lines(i)) IsNot Nothing Then iEnd = i : Exit For
                    Next
                End If
                If sKey Is Nothing Then
                    If iSec >= 0 Then lines.RemoveRange(iSec, iEnd - iSec)
                Else
                    Dim iKey As Integer = -1
                    If iSec >= 0 Then
                        For i As Integer = iSec + 1 To iEnd - 1
                            Dim k As String = KeyOf(lines(i))
                            If k IsNot Nothing AndAlso String.Equals(k, sKey.Trim, StringComparison.OrdinalIgnoreCase) Then iKey = i : Exit For
                        Next
                    End If
                    If sValue Is Nothing Then
                        If iKey >= 0 Then lines.RemoveAt(iKey)
                    ElseIf iKey >= 0 Then
                        lines(iKey) = KeyOf(lines(iKey)) & "=" & sValue
                    ElseIf iSec >= 0 Then
                        ' after the section's last non-empty line
                        Dim iIns As Integer = iEnd
                        While iIns - 1 > iSec AndAlso lines(iIns - 1).Trim = ""
                            iIns -= 1
                        End While
                        lines.Insert(iIns, sKey & "=" & sValue)
                    Else
                        lines.Add("[" & sSection & "]")
                        lines.Add(sKey & "=" & sValue)
                    End If
                End If
                Dim sDir As String = Path.GetDirectoryName(Path.GetFullPath(sFile))
                If Not Directory.Exists(sDir) Then Directory.CreateDirectory(sDir)
                System.IO.File.WriteAllText(sFile, String.Join(vbCrLf, lines) & If(lines.Count > 0, vbCrLf, ""), Encoding.Default)
            End SyncLock
        End Sub

        ''' <summary>Shell-executes an exe, URL, folder or mailto (WELNOLIN.Allg.ExecShell).</summary>
        Public Sub ExecShell(ByVal sTarget As String, ByVal sArgs As String, Optional ByVal style As ProcessWindowStyle = ProcessWindowStyle.Normal)
            Global.RALMETEC.WELNOLIN.Allg.ExecShell(sTarget, sArgs, style)
        End Sub

        ''' <summary>The current directory; the program runs in its own folder.</summary>
        Public Function Get_CurrentDirectory() As String
            Return Directory.GetCurrentDirectory()
        End Function

    End Module

    Public Module Text

        ''' <summary>
        ''' Text between the first start marker and the next end marker, with or without the
        ''' markers; sDefault when either is not found.
        ''' </summary>
        Public Function WertAusString(ByVal sSource As String, ByVal sStart As String, ByVal sEnd As String, ByVal bWithMarkers As Boolean, ByVal sDefault As String) As String
            If String.IsNullOrEmpty(sSource) OrElse InStr(sSource, sStart) = 0 Then Return sDefault
            Dim iStart As Integer = InStr(sSource, sStart)
            If InStr(iStart + 1, sSource, sEnd) <= iStart Then Return sDefault
            Return Global.RALMETEC.WELNOLIN.Allg.get_WertAusString(sSource, sStart, sEnd, bWithMarkers)
        End Function

        Public Function get_WertAusString(ByVal sSource As String, ByVal sStart As String, ByVal sEnd As String, Optional ByVal bWithMarkers As Boolean = False, Optional ByVal sDefault As String = "") As String
            Return WertAusString(sSource, sStart, sEnd, bWithMarkers, sDefault)
        End Function

        ''' <summary>
        ''' Plain ASCII of a text: umlauts and ß spelled out, accents dropped, other characters
        ''' outside ASCII left out.
        ''' </summary>
        Public Function formatTextToAscii(ByVal sText As String) As String
            If sText Is Nothing Then Return ""
            Dim s As String = sText.Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue").Replace("Ä", "Ae").Replace("Ö", "Oe").Replace("Ü", "Ue").Replace("ß", "ss")
            Dim sb As New StringBuilder
            For Each c As Char In s.Normalize(NormalizationForm.FormD)
                If AscW(c) < 128 Then sb.Append(c)
            Next
            Return sb.ToString
        End Function

    End Module

    Public Module Allg

        ''' <summary>3DES (key = MD5 of sKey, ECB, PKCS7) of the UTF-8 text, as Base64.</summary>
        Public Function cryptStringWith3Des(ByVal sPlain As String, ByVal sKey As String) As String
            Using des As TripleDES = Create3Des(sKey)
                Dim b As Byte() = Encoding.UTF8.GetBytes(If(sPlain, ""))
                Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(b, 0, b.Length))
            End Using
        End Function

        Public Function deCryptStringWith3Des(ByVal sCipher As String, ByVal sKey As String) As String
            If String.IsNullOrEmpty(sCipher) Then Return ""
            Using des As TripleDES = Create3Des(sKey)
                Dim b As Byte() = Convert.FromBase64String(sCipher)
                Return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(b, 0, b.Length))
            End Using
        End Function

        Private Function Create3Des(ByVal sKey As String) As TripleDES
            Dim des As TripleDES = TripleDES.Create()
            Using md5 As MD5 = MD5.Create()
                des.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(sKey))
            End Using
            des.Mode = CipherMode.ECB
            des.Padding = PaddingMode.PKCS7
            Return des
        End Function

        Private Const RUN_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"

        ''' <summary>True when the user's autostart entry of this program exists.</summary>
        Public Function CheckAutostart() As Boolean
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(RUN_KEY, False)
                Return k IsNot Nothing AndAlso k.GetValue(Application.ProductName) IsNot Nothing
            End Using
        End Function

        ''' <summary>Adds or removes the user's autostart entry of this program.</summary>
        Public Sub SetAutostart(ByVal bOn As Boolean)
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(RUN_KEY)
                If bOn Then
                    k.SetValue(Application.ProductName, """" & Application.ExecutablePath & """")
                ElseIf k.GetValue(Application.ProductName) IsNot Nothing Then
                    k.DeleteValue(Application.ProductName)
                End If
            End Using
        End Sub

        Public Class HourGlass
            Inherits Global.RALMETEC.WELNOLIN.Allg.HourGlass
        End Class

        Public Class UserAccessRights
            Inherits Global.RALMETEC.WELNOLIN.Allg.UserAccessRights
            Public Sub New(ByVal path As String)
                MyBase.New(path)
            End Sub
        End Class

    End Module

End Namespace

Namespace Global.IWR_ALLG_WIN.IWR_WIN.Windows

    Public Module Forms

        ''' <summary>
        ''' The program's message box: the header above the prompt, the details below it.
        ''' bSystemModal keeps the box above all windows.
        ''' </summary>
        Public Function Message_Box(ByVal sPrompt As String, ByVal style As MsgBoxStyle, ByVal sTitle As String, Optional ByVal sHeader As String = "", Optional ByVal sDetails As String = "", Optional ByVal bSystemModal As Boolean = False) As MsgBoxResult
            Dim sText As String = sPrompt
            If Not String.IsNullOrEmpty(sHeader) Then sText = sHeader & vbCrLf & vbCrLf & sText
            If Not String.IsNullOrEmpty(sDetails) Then sText &= vbCrLf & vbCrLf & sDetails
            If bSystemModal Then style = style Or MsgBoxStyle.SystemModal
            Return MsgBox(sText, style, sTitle)
        End Function

        ''' <summary>
        ''' Input dialog: prompt, text box with sDefault, optional comment line and question icon.
        ''' Returns the text ("" on cancel); bCancel tells whether it was cancelled.
        ''' </summary>
        Public Function Input_Box(ByVal sPrompt As String, ByVal sTitle As String, ByVal sDefault As String, ByVal sComment As String, ByVal bIcon As Boolean, ByRef bCancel As Boolean) As String
            Using frm As New Form, txt As New TextBox, lbl As New Label, lblC As New Label, ok As New Button, cancel As New Button, pic As New PictureBox
                frm.Text = sTitle : frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.StartPosition = FormStartPosition.CenterParent
                frm.MinimizeBox = False : frm.MaximizeBox = False : frm.ClientSize = New Size(400, 150)
                Dim x As Integer = 10
                If bIcon Then
                    pic.Image = SystemIcons.Question.ToBitmap : pic.SetBounds(10, 10, 32, 32) : frm.Controls.Add(pic) : x = 50
                End If
                lbl.Text = sPrompt : lbl.SetBounds(x, 10, 390 - x, 50) : frm.Controls.Add(lbl)
                txt.Text = sDefault : txt.SetBounds(x, 62, 390 - x, 22) : frm.Controls.Add(txt)
                lblC.Text = sComment : lblC.SetBounds(x, 88, 390 - x, 20) : frm.Controls.Add(lblC)
                ok.Text = "OK" : ok.DialogResult = DialogResult.OK : ok.SetBounds(230, 115, 75, 25) : frm.Controls.Add(ok)
                cancel.Text = "Abbrechen" : cancel.DialogResult = DialogResult.Cancel : cancel.SetBounds(315, 115, 75, 25) : frm.Controls.Add(cancel)
                frm.AcceptButton = ok : frm.CancelButton = cancel
                bCancel = frm.ShowDialog() <> DialogResult.OK
                Return If(bCancel, "", txt.Text)
            End Using
        End Function

        Public Function GetColor(ByVal sColor As String) As Color
            Return Global.RALMETEC.WELNOLIN.Allg.GetColor(sColor)
        End Function

        Public Function get_PrinterBySubstring(ByVal sSubString As String) As String
            Return Global.RALMETEC.WELNOLIN.Allg.get_PrinterBySubstring(sSubString)
        End Function

    End Module

End Namespace
