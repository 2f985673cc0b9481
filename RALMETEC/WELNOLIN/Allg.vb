' Shared helper routines for a desktop client: copying a DataTable, picking a printer by name
' fragment, reading combo selections, checking a web service for updates, starting programs,
' mapping colour names, and extracting or counting substrings. The message and input box wrappers
' route user prompts through one place, and getOnline_Version uses get_WertAusString, show_Message
' and ExecShell in turn to parse the server reply, ask the user and open the download link. The
' nested HourGlass switches the application-wide wait cursor for the lifetime of a Using block.
' The nested UserAccessRights reads a path's access control list once per path and caches allow
' and deny flags per FileSystemRights name for the current Windows user and its groups. Errors in
' several helpers are written to the shared error logger and not rethrown.
Imports Logging
Imports ErrorHandler2
Imports System.Text
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Reflection
Imports System.Drawing.Printing

Namespace WELNOLIN
''' <summary>
''' Class für allgemeine Funktionen mit shared Funktionen für eine einfache anwendung möglich
''' </summary>
''' <remarks></remarks>
Public Class Allg
    ''' <summary>
    ''' ANSI SendMessage import, used only by HourGlass.Enabled to push WM_SETCURSOR to the active
    ''' form so the cursor changes at once.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer

    Private Shared logmanager As IWRLogManager = Logging.IWRLogManager.getInstance
    Private Shared logger As ILogAbstract = logmanager.getLogger(GetType(Allg))
    ''' <summary>
    ''' Error logger shared by all helpers here; ExecShell, play_Sound and get_WertAusString write
    ''' their caught exceptions to it with the translated "Err_bei" prefix and the method name.
    ''' </summary>
    Private Shared errorLogger As ILogAbstract = logmanager.getErrorLogger(GetType(Allg))

    Private Shared exManager As HandledExceptionManager = HandlerManager.getHandledExceptionManager()
    ''' <summary>
    ''' Builds a new table named "Scans" with the same column names and row values, but every column
    ''' typed String. Columns are created while the first row is copied, so a source with columns
    ''' but zero rows yields a table with no columns at all; a Nothing source yields an empty
    ''' "Scans" table.
    ''' </summary>
    Public Shared Function copy_Datatable(dt As DataTable) As DataTable

        Dim dtCopy As DataTable = New DataTable("Scans")
        ' Nothing is treated as an empty source rather than raising an error.
        If Not dt Is Nothing Then
            For intR As Integer = 0 To dt.Rows.Count - 1
                Dim row As DataRow = dtCopy.NewRow()
                For intC As Integer = 0 To dt.Columns.Count - 1
                    ' Column creation is tied to the first row so the schema is built in the same
                    ' pass; for later rows intR is above zero and only values are copied.
                    If intR = 0 Then
                        dtCopy.Columns.Add(dt.Columns(intC).ColumnName, GetType(String))
                    End If
                    ' Each value is stored into a String column, so the copy carries the values as
                    ' text regardless of the source column type.
                    row(intC) = dt.Rows(intR)(intC)
                Next
                ' The row is added only after all its cells are set, so a partly filled row never
                ' appears in the table.
                dtCopy.Rows.Add(row)
            Next
        End If
        Return dtCopy

    End Function

    ''' <summary>
    ''' Sucht Drucker mit Teilstring
    ''' </summary>
    ''' <param name="sSubString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function get_PrinterBySubstring(ByVal sSubString As String) As String

        ' Case-insensitive substring match over the installed printer names in the order the
        ' system lists them; the first hit wins, so "hp" returns the first printer whose name
        ' contains "HP", "hp" or "Hp". An empty fragment matches the first printer, because
        ' IndexOf of an empty string is 0.
        For Each p As String In PrinterSettings.InstalledPrinters
            If p.ToLower.IndexOf(sSubString.ToLower) <> -1 Then
                Return p
            End If
        Next

        ' Empty string, not Nothing, signals that no printer name contained the fragment, so
        ' callers can test against "".
        Return ""

    End Function

    ''' <summary>
    ''' Holt Selected Value einer combo und ignoriert Exceptions
    ''' </summary>
    ''' <param name="cbo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function get_cboSelectedValue(ByVal cbo As ComboBox) As String
        ' Returns the selected value as text, or an empty string when the combo has no selection,
        ' so callers never receive Nothing.
        Dim sField As String

        sField = ""
        If Not cbo.SelectedValue Is Nothing Then
            sField = cbo.SelectedValue.ToString
        End If

        Return sField

    End Function
    ''' <summary>
    ''' Liest Updatdatei von sUrl
    ''' </summary>
    ''' <param name="sUrl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getOnline_Version(ByVal sUrl As String, ByVal sApp As String, ByVal sVersion As String, ByVal sLanguage As String) As Boolean

        ' Posts the application name, version and language to sUrl and interprets the reply: the
        ' text before the first "[" is the message for the user, "[update=true]" anywhere in the
        ' reply offers an update, and "[url=" up to the next "]" names the download link. Returns
        ' True only when the user agreed and an absolute http or https link was handed to
        ' ExecShell; every other outcome shows a message and returns False.
        Dim sAntwort As String
        Dim sPre As String

        Try
            ' Any failure from here on (unreachable host, HTTP error status, malformed reply)
            ' lands in the Catch and shows the translated Err_Welnolin5 text with vbCrLf as its
            ' placeholder argument.
            Dim httpRequest As WebRequest = WebRequest.Create(sUrl)
            httpRequest.Method = "POST"
            httpRequest.ContentType = "application/x-www-form-urlencoded"
            ' The form body ends with a trailing "&"; the values are joined as given.
            Dim byteArray As Byte() = Encoding.UTF8.GetBytes("application=" & sApp & "&version=" & sVersion & "&language=" & sLanguage & "&")
            ' ContentLength must be set before GetRequestStream, and must equal the number of
            ' bytes actually written.
            httpRequest.ContentLength = byteArray.Length
            Dim requestStream As Stream = httpRequest.GetRequestStream()
            requestStream.Write(byteArray, 0, byteArray.Length)
            requestStream.Close()

            ' GetResponse sends the request and waits for the reply; a non-success HTTP status
            ' surfaces here as a WebException.
            Dim httpResponse As WebResponse = httpRequest.GetResponse()
            Dim responseStream As Stream = httpResponse.GetResponseStream()
            Dim reader As New StreamReader(responseStream)
            sAntwort = reader.ReadToEnd()
            reader.Close()

            ' A reply with no "[" gives pos -1, Substring then throws, and the Catch shows the
            ' error message; so every usable reply must contain at least one bracketed marker.
            Dim pos As Integer = sAntwort.IndexOf("[")
            sPre = sAntwort.Substring(0, pos)
            ' The server spells umlauts as "(ue)", "(oe)", "(ae)" and their capital forms; these
            ' are turned back into ü, ö, ä, Ü, Ö, Ä before display. Example: "Neue Version
            ' verf(ue)gbar[update=true]" shows "Neue Version verfügbar".
            sPre = sPre.Replace("(ue)", "ü")
            sPre = sPre.Replace("(oe)", "ö")
            sPre = sPre.Replace("(ae)", "ä")
            sPre = sPre.Replace("(Ue)", "Ü")
            sPre = sPre.Replace("(Oe)", "Ö")
            sPre = sPre.Replace("(Ae)", "Ä")
            ' Checked after the Substring call, so an empty reply already fails above and reaches
            ' the Catch rather than this Else branch.
            If sAntwort <> "" Then
                ' Only the exact marker "[update=true]" offers the update; any other reply, e.g.
                ' "Version aktuell[update=false]", is shown as an information message and the
                ' function returns False.
                If sAntwort.IndexOf("[update=true]") <> -1 Then
                    If Allg.show_Message(sPre, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Passing False strips the markers, so "[url=X]" yields just X; a reply
                        ' without a url marker gives an empty string, which fails the Uri check
                        ' below.
                        Dim sUpdateUrl As String = get_WertAusString(sAntwort, "[url=", "]", False)
                        Dim updateUri As Uri = Nothing
                        ' The link is opened only if it parses as an absolute URI with scheme http
                        ' or https; anything else, including a relative path or a file URI, ends
                        ' in the error message.
                        If Uri.TryCreate(sUpdateUrl, UriKind.Absolute, updateUri) AndAlso
                            (updateUri.Scheme = Uri.UriSchemeHttp OrElse updateUri.Scheme = Uri.UriSchemeHttps) Then
                            ' AbsoluteUri is the normalised form of the parsed link; an empty
                            ' argument list lets ExecShell use its xdg-open fallback on Unix.
                            ExecShell(updateUri.AbsoluteUri, "")
                            ' True is returned as soon as ExecShell comes back; ExecShell logs and
                            ' swallows start failures, so this does not confirm that a browser
                            ' opened.
                            Return True
                        End If
                        ' Reached when the user said Yes but the link was missing or not
                        ' http/https.
                        Allg.show_Message(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical)
                    End If
                Else
                    Allg.show_Message(sPre, MsgBoxStyle.Information)
                End If
            Else
                Allg.show_Message(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            ' The exception itself is neither logged nor rethrown; the user only sees the
            ' translated message.
            Allg.show_Message(String.Format(translate.GetString("Err_Welnolin5"), vbCrLf), MsgBoxStyle.Critical)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Form in Vordergrund setzen
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <remarks></remarks>
    Public Shared Sub set_ForeGroundWindow(ByVal frm As Form)

        ' Raises the form in the z-order and briefly takes and releases mouse capture; it does not
        ' call Activate.
        frm.BringToFront()
        frm.Capture = True
        frm.Capture = False

    End Sub
    ''' <summary>
    ''' Shellt programm
    ''' </summary>
    ''' <param name="exeName"></param>
    ''' <param name="cmdLine"></param>
    ''' <remarks></remarks>
    Public Shared Sub ExecShell(ByVal exeName As String, ByVal cmdLine As String, Optional ByVal Windowsstyle As ProcessWindowStyle = ProcessWindowStyle.Normal, Optional ByVal waitForExit As Boolean = False)

        ' Starts exeName with cmdLine and the given window style, optionally blocking until the
        ' process ends. All exceptions, including a rethrow from the Unix fallback, are logged and
        ' swallowed, so callers get no signal of failure.
        Try
            ' The Process object is started directly from StartInfo, so exeName may be an
            ' executable, a document or a URL depending on how the runtime starts it.
            Dim prcss As System.Diagnostics.Process = New System.Diagnostics.Process
            prcss.StartInfo.FileName = exeName
            prcss.StartInfo.Arguments = cmdLine
            prcss.StartInfo.WindowStyle = Windowsstyle

            Try
                prcss.Start()
            Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix AndAlso cmdLine = ""
                ' Mono's shell execute opens no document, folder, web or mail address; on Unix xdg-open
                ' gets them (a local path with "/" for the "\" it is joined with; a missing one still fails).
                Dim sTarget As String = If(exeName.StartsWith("/"), exeName.Replace("\", "/"), exeName)
                ' Throw rethrows the original Win32Exception to the outer Catch, where it is
                ' logged; a missing absolute path is therefore reported instead of being passed to
                ' xdg-open.
                If sTarget.StartsWith("/") AndAlso Not File.Exists(sTarget) AndAlso Not Directory.Exists(sTarget) Then Throw
                ' Reuses the same Process object; only FileName and Arguments change, the window
                ' style set above stays.
                prcss.StartInfo.FileName = "xdg-open"
                ' The target is wrapped in double quotes so a path containing spaces reaches
                ' xdg-open as one argument.
                prcss.StartInfo.Arguments = """" & sTarget & """"
                prcss.Start()
            End Try
            ' With waitForExit the calling thread blocks until the started process ends; on the UI
            ' thread the forms stop responding for that time.
            If waitForExit Then
                prcss.WaitForExit()
            End If
            prcss = Nothing

        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_bei") & " ExecShell", ex)
        End Try

    End Sub
    Public Shared Sub play_Sound(ByVal shTyp As Int16)

        Try
            Select Case shTyp
                Case 0
                Case 1
                Case 2
            End Select

        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_bei") & " play_Sound", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Maps a colour name to the matching System.Drawing.Color, ignoring case via ToLower, so
    ''' "DarkBlue" and "darkblue" give the same value. A name not listed falls through the Select
    ''' and the function returns the default Color structure, which is Color.Empty; a Nothing
    ''' argument throws NullReferenceException at ToLower.
    ''' </summary>
    Public Shared Function GetColor(strColor As String) As Color

        ' Every Case label is all lower case because the argument is lowered before matching; a
        ' new entry must also be written in lower case or it can never match.
        Select Case strColor.ToLower
            Case "transparent"
                Return System.Drawing.Color.Transparent
            Case "aliceblue"
                Return System.Drawing.Color.AliceBlue
            Case "antiquewhite"
                Return System.Drawing.Color.AntiqueWhite
            Case "aqua"
                Return System.Drawing.Color.Aqua
            Case "aquamarine"
                Return System.Drawing.Color.Aquamarine
            Case "azure"
                Return System.Drawing.Color.Azure
            Case "beige"
                Return System.Drawing.Color.Beige
            Case "bisque"
                Return System.Drawing.Color.Bisque
            Case "black"
                Return System.Drawing.Color.Black
            Case "blanchedalmond"
                Return System.Drawing.Color.BlanchedAlmond
            Case "blue"
                Return System.Drawing.Color.Blue
            Case "blueviolet"
                Return System.Drawing.Color.BlueViolet
            Case "brown"
                Return System.Drawing.Color.Brown
            Case "burlywood"
                Return System.Drawing.Color.BurlyWood
            Case "cadetblue"
                Return System.Drawing.Color.CadetBlue
            Case "chartreuse"
                Return System.Drawing.Color.Chartreuse
            Case "chocolate"
                Return System.Drawing.Color.Chocolate
            Case "coral"
                Return System.Drawing.Color.Coral
            Case "cornflowerblue"
                Return System.Drawing.Color.CornflowerBlue
            Case "cornsilk"
                Return System.Drawing.Color.Cornsilk
            Case "crimson"
                Return System.Drawing.Color.Crimson
            Case "cyan"
                Return System.Drawing.Color.Cyan
            Case "darkblue"
                Return System.Drawing.Color.DarkBlue
            Case "darkcyan"
                Return System.Drawing.Color.DarkCyan
            Case "darkgoldenrod"
                Return System.Drawing.Color.DarkGoldenrod
            Case "darkgray"
                Return System.Drawing.Color.DarkGray
            Case "darkgreen"
                Return System.Drawing.Color.DarkGreen
            Case "darkkhaki"
                Return System.Drawing.Color.DarkKhaki
            Case "darkmagenta"
                Return System.Drawing.Color.DarkMagenta
            Case "darkolivegreen"
                Return System.Drawing.Color.DarkOliveGreen
            Case "darkorange"
                Return System.Drawing.Color.DarkOrange
            Case "darkorchid"
                Return System.Drawing.Color.DarkOrchid
            Case "darkred"
                Return System.Drawing.Color.DarkRed
            Case "darksalmon"
                Return System.Drawing.Color.DarkSalmon
            Case "darkseagreen"
                Return System.Drawing.Color.DarkSeaGreen
            Case "darkslateblue"
                Return System.Drawing.Color.DarkSlateBlue
            Case "darkslategray"
                Return System.Drawing.Color.DarkSlateGray
            Case "darkturquoise"
                Return System.Drawing.Color.DarkTurquoise
            Case "darkviolet"
                Return System.Drawing.Color.DarkViolet
            Case "deeppink"
                Return System.Drawing.Color.DeepPink
            Case "deepskyblue"
                Return System.Drawing.Color.DeepSkyBlue
            Case "dimgray"
                Return System.Drawing.Color.DimGray
            Case "dodgerblue"
                Return System.Drawing.Color.DodgerBlue
            Case "firebrick"
                Return System.Drawing.Color.Firebrick
            Case "floralwhite"
                Return System.Drawing.Color.FloralWhite
            Case "forestgreen"
                Return System.Drawing.Color.ForestGreen
            Case "fuchsia"
                Return System.Drawing.Color.Fuchsia
            Case "gainsboro"
                Return System.Drawing.Color.Gainsboro
            Case "ghostwhite"
                Return System.Drawing.Color.GhostWhite
            Case "gold"
                Return System.Drawing.Color.Gold
            Case "goldenrod"
                Return System.Drawing.Color.Goldenrod
            Case "gray"
                Return System.Drawing.Color.Gray
            Case "green"
                Return System.Drawing.Color.Green
            Case "greenyellow"
                Return System.Drawing.Color.GreenYellow
            Case "honeydew"
                Return System.Drawing.Color.Honeydew
            Case "hotpink"
                Return System.Drawing.Color.HotPink
            Case "indianred"
                Return System.Drawing.Color.IndianRed
            Case "indigo"
                Return System.Drawing.Color.Indigo
            Case "ivory"
                Return System.Drawing.Color.Ivory
            Case "khaki"
                Return System.Drawing.Color.Khaki
            Case "lavender"
                Return System.Drawing.Color.Lavender
            Case "lavenderblush"
                Return System.Drawing.Color.LavenderBlush
            Case "lawngreen"
                Return System.Drawing.Color.LawnGreen
            Case "lemonchiffon"
                Return System.Drawing.Color.LemonChiffon
            Case "lightblue"
                Return System.Drawing.Color.LightBlue
            Case "lightcoral"
                Return System.Drawing.Color.LightCoral
            Case "lightcyan"
                Return System.Drawing.Color.LightCyan
            Case "lightgoldenrodyellow"
                Return System.Drawing.Color.LightGoldenrodYellow
            Case "lightgreen"
                Return System.Drawing.Color.LightGreen
            Case "lightgray"
                Return System.Drawing.Color.LightGray
            Case "lightpink"
                Return System.Drawing.Color.LightPink
            Case "lightsalmon"
                Return System.Drawing.Color.LightSalmon
            Case "lightseagreen"
                Return System.Drawing.Color.LightSeaGreen
            Case "lightskyblue"
                Return System.Drawing.Color.LightSkyBlue
            Case "lightslategray"
                Return System.Drawing.Color.LightSlateGray
            Case "lightsteelblue"
                Return System.Drawing.Color.LightSteelBlue
            Case "lightyellow"
                Return System.Drawing.Color.LightYellow
            Case "lime"
                Return System.Drawing.Color.Lime
            Case "limegreen"
                Return System.Drawing.Color.LimeGreen
            Case "linen"
                Return System.Drawing.Color.Linen
            Case "magenta"
                Return System.Drawing.Color.Magenta
            Case "maroon"
                Return System.Drawing.Color.Maroon
            Case "mediumaquamarine"
                Return System.Drawing.Color.MediumAquamarine
            Case "mediumblue"
                Return System.Drawing.Color.MediumBlue
            Case "mediumorchid"
                Return System.Drawing.Color.MediumOrchid
            Case "mediumpurple"
                Return System.Drawing.Color.MediumPurple
            Case "mediumseagreen"
                Return System.Drawing.Color.MediumSeaGreen
            Case "mediumslateblue"
                Return System.Drawing.Color.MediumSlateBlue
            Case "mediumspringgreen"
                Return System.Drawing.Color.MediumSpringGreen
            Case "mediumturquoise"
                Return System.Drawing.Color.MediumTurquoise
            Case "mediumvioletred"
                Return System.Drawing.Color.MediumVioletRed
            Case "midnightblue"
                Return System.Drawing.Color.MidnightBlue
            Case "mintcream"
                Return System.Drawing.Color.MintCream
            Case "mistyrose"
                Return System.Drawing.Color.MistyRose
            Case "moccasin"
                Return System.Drawing.Color.Moccasin
            Case "navajowhite"
                Return System.Drawing.Color.NavajoWhite
            Case "navy"
                Return System.Drawing.Color.Navy
            Case "oldlace"
                Return System.Drawing.Color.OldLace
            Case "olive"
                Return System.Drawing.Color.Olive
            Case "olivedrab"
                Return System.Drawing.Color.OliveDrab
            Case "orange"
                Return System.Drawing.Color.Orange
            Case "orangered"
                Return System.Drawing.Color.OrangeRed
            Case "orchid"
                Return System.Drawing.Color.Orchid
            Case "palegoldenrod"
                Return System.Drawing.Color.PaleGoldenrod
            Case "palegreen"
                Return System.Drawing.Color.PaleGreen
            Case "paleturquoise"
                Return System.Drawing.Color.PaleTurquoise
            Case "palevioletred"
                Return System.Drawing.Color.PaleVioletRed
            Case "papayawhip"
                Return System.Drawing.Color.PapayaWhip
            Case "peachpuff"
                Return System.Drawing.Color.PeachPuff
            Case "peru"
                Return System.Drawing.Color.Peru
            Case "pink"
                Return System.Drawing.Color.Pink
            Case "plum"
                Return System.Drawing.Color.Plum
            Case "powderblue"
                Return System.Drawing.Color.PowderBlue
            Case "purple"
                Return System.Drawing.Color.Purple
            Case "red"
                Return System.Drawing.Color.Red
            Case "rosybrown"
                Return System.Drawing.Color.RosyBrown
            Case "royalblue"
                Return System.Drawing.Color.RoyalBlue
            Case "saddlebrown"
                Return System.Drawing.Color.SaddleBrown
            Case "salmon"
                Return System.Drawing.Color.Salmon
            Case "sandybrown"
                Return System.Drawing.Color.SandyBrown
            Case "seagreen"
                Return System.Drawing.Color.SeaGreen
            Case "seashell"
                Return System.Drawing.Color.SeaShell
            Case "sienna"
                Return System.Drawing.Color.Sienna
            Case "silver"
                Return System.Drawing.Color.Silver
            Case "skyblue"
                Return System.Drawing.Color.SkyBlue
            Case "slateblue"
                Return System.Drawing.Color.SlateBlue
            Case "slategray"
                Return System.Drawing.Color.SlateGray
            Case "snow"
                Return System.Drawing.Color.Snow
            Case "springgreen"
                Return System.Drawing.Color.SpringGreen
            Case "steelblue"
                Return System.Drawing.Color.SteelBlue
            Case "tan"
                Return System.Drawing.Color.Tan
            Case "teal"
                Return System.Drawing.Color.Teal
            Case "thistle"
                Return System.Drawing.Color.Thistle
            Case "tomato"
                Return System.Drawing.Color.Tomato
            Case "turquoise"
                Return System.Drawing.Color.Turquoise
            Case "violet"
                Return System.Drawing.Color.Violet
            Case "wheat"
                Return System.Drawing.Color.Wheat
            Case "white"
                Return System.Drawing.Color.White
            Case "whitesmoke"
                Return System.Drawing.Color.WhiteSmoke
            Case "yellow"
                Return System.Drawing.Color.Yellow
            Case "yellowgreen"
                ' Last mapped name; anything after this point in the Select is unmatched and
                ' yields the default Color.
                Return System.Drawing.Color.YellowGreen
        End Select

    End Function
    ''' <summary>
    ''' Zählt Substring
    ''' </summary>
    ''' <param name="strQuelle"></param>
    ''' <param name="strSuchString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function get_InstrCount(ByVal strQuelle As String, ByVal strSuchString As String) As Integer

        ' Counts occurrences of strSuchString in strQuelle using 1-based InStr positions; each
        ' search restarts one character after the previous hit, so overlapping matches are
        ' counted. Example: "a;b;c" with ";" finds positions 2 and 4, then 0, giving 2; "aaa" with
        ' "aa" finds 1 and 2, giving 2.
        Dim shCount As Integer
        Dim shFundPos As Integer

        shCount = 0
        shFundPos = 0
        Try
            Do
                ' shFundPos + 1 starts the next search one character past the start of the last
                ' hit, not past its end, which is what makes overlapping hits count.
                shFundPos = InStr(shFundPos + 1, strQuelle, strSuchString)
                If shFundPos > 0 Then
                    shCount += 1
                End If
            Loop While shFundPos <> 0
        Catch
        End Try

        ' Any exception inside the loop is swallowed, and the count reached so far is returned.
        Return shCount

    End Function
    ''' <summary>
    ''' Holt Konfigurationswerte aus string mit oder ohne start_/end_string
    ''' </summary>
    ''' <param name="strQuelle"></param>
    ''' <param name="strStartString"></param>
    ''' <param name="strEndeString"></param>
    ''' <param name="blnMitStartEnde"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function get_WertAusString(ByVal strQuelle As String, ByVal strStartString As String, ByVal strEndeString As String, ByVal blnMitStartEnde As Boolean) As String

        ' Returns the first section of strQuelle that begins with strStartString and ends with the
        ' next strEndeString, either with both markers kept or with them removed. Example: source
        ' "x[url=abc]y", start "[url=", end "]": start position 2, end position 10, the section
        ' "[url=abc]" is returned with markers, "abc" without. Returns "" when the start marker is
        ' missing or no end marker follows it.
        Dim shStartPos As Integer
        Dim shEndePos As Integer

        Dim strRueckgabe As String
        strRueckgabe = ""

        Try
            ' InStr positions are 1-based and 0 means not found, so shStartPos - 1 below converts
            ' to the 0-based index Substring expects.
            shStartPos = InStr(strQuelle, strStartString)
            If shStartPos > 0 Then
                ' The end marker is searched from the second character of the start marker, so it
                ' must not occur inside the start marker itself, otherwise the computed length
                ' turns negative, Substring throws, the error is logged and "" is returned.
                shEndePos = InStr(shStartPos + 1, strQuelle, strEndeString)
                If shEndePos > shStartPos Then
                    ' Length = end position minus start position plus the end marker length,
                    ' covering both markers; in the example 10 - 2 + 1 = 9 characters,
                    ' "[url=abc]".
                    strRueckgabe = strQuelle.Substring(shStartPos - 1, shEndePos - shStartPos + strEndeString.Length)
                    If blnMitStartEnde = False Then
                        ' Cuts the start marker from the front and the end marker from the back;
                        ' in the example Substring(5, 9 - 5 - 1) yields "abc".
                        strRueckgabe = strRueckgabe.Substring(strStartString.Length, strRueckgabe.Length - strStartString.Length - strEndeString.Length)
                    End If
                End If
            End If

        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_bei") & " get_WertAusString", ex)
        End Try

        Return strRueckgabe

    End Function

    ''' <summary>
    ''' Fehlermeldung (kann auch Infomeldung anzeigen)
    ''' </summary>
    ''' <param name="sPrompt"></param>
    ''' <remarks></remarks>
    Public Shared Sub show_ErrorMessage(ByVal sPrompt As String, Optional ByVal btnStyle As MsgBoxStyle = MsgBoxStyle.Critical, Optional ByVal sTitle As String = "")

        ' Same as show_Message but with Critical as the default style; the returned button result
        ' is dropped.
        show_Message(sPrompt, btnStyle, sTitle)

    End Sub
    ''' <summary>
    ''' generische Messagebox (kann auch Infomeldung anzeigen)
    ''' </summary>
    ''' <param name="sPrompt"></param>
    ''' <param name="btnStyle"></param>
    Public Shared Function show_Message(ByVal sPrompt As String, Optional ByVal btnStyle As MsgBoxStyle = MsgBoxStyle.Critical, Optional ByVal sTitle As String = "") As MsgBoxResult

        ' All message boxes in this class go through here, so button style and title handling are
        ' decided in one place; the MsgBoxResult lets callers branch on Yes/No, as
        ' getOnline_Version does.
        Return MsgBox(sPrompt, btnStyle, sTitle)

    End Function
    ''' <summary>
    ''' generische InputBox
    ''' </summary>
    ''' <param name="sPrompt"></param>
    ''' <param name="sTitle">default = leer</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function show_InputBox(ByVal sPrompt As String, Optional ByVal sTitle As String = "", Optional ByVal sDefault As String = "") As String

        ' Returns whatever InputBox returns, including an empty string when the user cancels.
        Return InputBox(sPrompt, sTitle, sDefault)

    End Function

    ''' <summary>
    ''' Shows the wait cursor while an instance is alive: the constructor switches it on and Dispose
    ''' switches it off, so the intended use is a Using block around long work. The flag is
    ''' Application.UseWaitCursor, which is application-wide, so disposing any instance clears the
    ''' wait cursor even if another instance is still in use.
    ''' </summary>
    Public Class HourGlass : Implements IDisposable
        ''' <summary>
        ''' Makes Dispose act only once; later calls leave the cursor alone.
        ''' </summary>
        Private disposedValue As Boolean = False        'Das Erkennen redundanter Aufrufe

        Public Sub New()
            MyBase.New()
            ' Enabling in the constructor means the wait cursor appears as soon as the object is
            ' created, before the caller's work starts.
            Enabled = True
        End Sub

        ''' <summary>
        ''' WM_SETCURSOR is the Win32 message asking a window to set its cursor; HTCLIENT is the
        ''' hit-test code for the client area, passed in lParam.
        ''' </summary>
        Private Const WM_SETCURSOR As Integer = &H20
        Private Const HTCLIENT As Integer = 1
        ''' <summary>
        ''' Getter and setter operate on the application-wide wait-cursor flag, not on state held by
        ''' this instance.
        ''' </summary>
        Public Property Enabled() As Boolean
            Get
                Return Application.UseWaitCursor
            End Get
            Set(ByVal value As Boolean)
                ' Setting UseWaitCursor alone changes the cursor only on the next mouse move; the
                ' message below refreshes it immediately over the active form.
                Application.UseWaitCursor = value
                Dim activeForm As Form = Form.ActiveForm
                ' Only an existing active form receives the message; with no active form the flag
                ' is still set and takes effect on the next cursor update.
                If activeForm IsNot Nothing _
                        AndAlso Not activeForm.Handle = CType(1, IntPtr) Then
                    ' Sends WM_SETCURSOR to the form itself with HTCLIENT, as if the mouse were
                    ' over its client area, so the form applies the new cursor now.
                    SendMessage(activeForm.Handle, WM_SETCURSOR, activeForm.Handle, CType(HTCLIENT, IntPtr))
                End If
                ' DoEvents processes pending window messages so the cursor change is painted
                ' before the caller's blocking work begins; it can also run other queued event
                ' handlers at this point.
                Application.DoEvents()
            End Set
        End Property

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                ' Turning the flag off is the only cleanup; nothing else is held by the object.
                Enabled = False
            End If

            ' Set after the check so repeated Dispose calls find it True and do nothing.
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode in Dispose(ByVal disposing As Boolean) weiter oben ein.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Works out, for the current Windows user, which file system rights the access control list of
    ''' a path grants or denies. The constructor, and every change of Path, resets and fills one
    ''' allow and one deny flag per FileSystemRights name from the ACL entries whose SID matches the
    ''' user or one of the user's groups; the Can... properties then only read these cached flags,
    ''' with a deny always beating an allow. Changes to the ACL after that are not seen until Path
    ''' is assigned again.
    ''' </summary>
    Public Class UserAccessRights

#Region "Subclasses & Structs"

        ''' <summary>
        ''' Pair of flags for one right name; both start False and InitializeRights only ever sets
        ''' them to True, so ResetRights must clear them before a new evaluation.
        ''' </summary>
        Private Class AccessRight

            Private pAllow As Boolean
            Private pDeny As Boolean

            Public Property Deny() As Boolean
                Get
                    Return pDeny
                End Get
                Set(ByVal value As Boolean)
                    pDeny = value
                End Set
            End Property

            Public Property Allow() As Boolean
                Get
                    Return pAllow
                End Get
                Set(ByVal value As Boolean)
                    pAllow = value
                End Set
            End Property

        End Class

#End Region

        Private pFileInfo As FileInfo
        ''' <summary>
        ''' Keyed by the names returned by Enum.GetNames for FileSystemRights, so aliases that share
        ''' a value such as ReadData and ListDirectory get separate entries that are always set
        ''' together.
        ''' </summary>
        Private pRights As Dictionary(Of String, AccessRight)
        ''' <summary>
        ''' Identity of the process user, captured once in the constructor; changing Path
        ''' re-evaluates the new path for this same identity.
        ''' </summary>
        Private pUser As Principal.WindowsIdentity

        ''' <summary>
        ''' Throws unless path names an existing file or directory; a path without an extension is
        ''' reported as a missing directory, one with an extension as a missing file.
        ''' </summary>
        Public Sub New(ByVal path As String)

            ' check if directory or file exists
            If Not (File.Exists(path) OrElse Directory.Exists(path)) Then
                If String.IsNullOrEmpty(IO.Path.GetExtension(path)) Then
                    Throw New DirectoryNotFoundException()
                Else
                    Throw New FileNotFoundException()
                End If
            End If

            ' A FileInfo is used for directories too; its ACL is read in InitializeRights.
            pFileInfo = New FileInfo(path)
            pUser = WindowsIdentity.GetCurrent()
            pRights = New Dictionary(Of String, AccessRight)

            ' add all fileSystem-rights to the dictionary
            For Each name As String In [Enum].GetNames(GetType(FileSystemRights))
                ' Every right name gets an entry before InitializeRights runs, so the dictionary
                ' lookups in the properties and in InitializeRights cannot hit a missing key.
                pRights.Add(name, New AccessRight)
            Next

            InitializeRights()
        End Sub

        ' Ruft ab, ob die Berechtigung zum Erstellen von Daten angefügt wird.
        Public ReadOnly Property CanAppendData() As Boolean
            Get
                ' Pattern shared by every Can... property: any matching deny entry wins, otherwise
                ' the result is whether some matching entry allowed the right.
                If pRights(FileSystemRights.AppendData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.AppendData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob die Zugriffs- und Benutzungsberechtigungen geändert werden können. 
        Public ReadOnly Property CanChangePermissions() As Boolean
            Get
                If pRights(FileSystemRights.ChangePermissions.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ChangePermissions.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Unterverzeichnisse erstellt werden können. 
        Public ReadOnly Property CanCreateDirectories() As Boolean
            Get
                ' AppendData and CreateDirectories share one bit value in FileSystemRights, so the
                ' AppendData entry answers this question.
                If pRights(FileSystemRights.AppendData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.AppendData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien erstellt werden können. 
        Public ReadOnly Property CanCreateFiles() As Boolean
            Get
                ' WriteData and CreateFiles share one bit value, so creating files is read from
                ' the WriteData entry.
                If pRights(FileSystemRights.WriteData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.WriteData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien und Ordner gelöscht werden können.
        Public ReadOnly Property CanDelete() As Boolean
            Get
                If pRights(FileSystemRights.Delete.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.Delete.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Unterordner und Dateien gelöscht werden können
        Public ReadOnly Property CanDeleteSubdirectoriesAndFiles() As Boolean
            Get
                If pRights(FileSystemRights.DeleteSubdirectoriesAndFiles.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.DeleteSubdirectoriesAndFiles.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Anwendungen ausgeführt werden können.
        Public ReadOnly Property CanExecuteFile() As Boolean
            Get
                ' Read from the ExecuteFile entry, which shares its bit value with Traverse;
                ' CanTraverse below returns the same result.
                If pRights(FileSystemRights.ExecuteFile.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ExecuteFile.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob alle Benutzungs- und Zugriffsberechtigungen für eine Datei oder ein Verzeichnis festgelegt sind.
        Public ReadOnly Property CanFullControl() As Boolean
            Get
                If pRights(FileSystemRights.FullControl.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.FullControl.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Datei- und Ordnernamen angezeigt werden können.
        Public ReadOnly Property CanListDirectory() As Boolean
            Get
                ' ListDirectory has the same bit value as ReadData, so this property and
                ' CanReadData always agree.
                If pRights(FileSystemRights.ReadData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien geändert und anschließend ins Dateisystem geschrieben werden können.
        Public ReadOnly Property CanModify() As Boolean
            Get
                ' Modify is a combined right; it is allowed only when a single matching entry
                ' contains all of its bits, see Contains.
                If pRights(FileSystemRights.Modify.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.Modify.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien gelesen werden können.
        Public ReadOnly Property CanRead() As Boolean
            Get
                If pRights(FileSystemRights.Read.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.Read.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien gelesen und ausgeführt werden können.
        Public ReadOnly Property CanReadAndExecute() As Boolean
            Get
                If pRights(FileSystemRights.ReadAndExecute.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadAndExecute.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Attribute von Dateien oder Ordnern gelesen werden können.
        Public ReadOnly Property CanReadAttributes() As Boolean
            Get
                If pRights(FileSystemRights.ReadAttributes.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadAttributes.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien erhalten werden können. 
        Public ReadOnly Property CanReadData() As Boolean
            Get
                If pRights(FileSystemRights.ReadData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob erweiterte Attribute von Dateien oder Ordnern gelesen werden können.
        Public ReadOnly Property CanReadExtendedAttributes() As Boolean
            Get
                If pRights(FileSystemRights.ReadExtendedAttributes.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadExtendedAttributes.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Benutzer- und Zugriffsberechtigungen gelesen werden können. 
        Public ReadOnly Property CanReadPermissions() As Boolean
            Get
                If pRights(FileSystemRights.ReadPermissions.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ReadPermissions.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob zu einer Datei gewechselt und auf die Datei gewartet werden kann, bis sie geöffnet ist.
        Public ReadOnly Property CanSynchronize() As Boolean
            Get
                If pRights(FileSystemRights.Synchronize.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.Synchronize.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Besitzrechte erhalten werden können.
        Public ReadOnly Property CanTakeOwnership() As Boolean
            Get
                If pRights(FileSystemRights.TakeOwnership.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.TakeOwnership.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob in Verzeichnissen navigiert werden kann, auch wenn Benutzerrechte für diese Verzeichnisse nicht erteilt werden.
        Public ReadOnly Property CanTraverse() As Boolean
            Get
                ' Traverse and ExecuteFile share a bit value, so this is the same check as
                ' CanExecuteFile.
                If pRights(FileSystemRights.ExecuteFile.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.ExecuteFile.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Dateien geschrieben werden können.
        Public ReadOnly Property CanWrite() As Boolean
            Get
                ' Write covers several bits; a rule granting only WriteData does not set Write,
                ' because Contains requires all bits of the named right.
                If pRights(FileSystemRights.Write.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.Write.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Datei- oder Ordnerattribute geschrieben werden können. 
        Public ReadOnly Property CanWriteAttributes() As Boolean
            Get
                If pRights(FileSystemRights.WriteAttributes.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.WriteAttributes.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob Daten in Dateien geschrieben werden können
        Public ReadOnly Property CanWriteData() As Boolean
            Get
                If pRights(FileSystemRights.WriteData.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.WriteData.ToString).Allow
            End Get
        End Property

        ' Ruft ab, ob erweiterte Dateiattribute oder Ordnerattribute geschrieben werden können.
        Public ReadOnly Property CanWriteExtendedAttributes() As Boolean
            Get
                If pRights(FileSystemRights.WriteExtendedAttributes.ToString).Deny Then
                    Return False
                End If
                Return pRights(FileSystemRights.WriteExtendedAttributes.ToString).Allow
            End Get
        End Property

        ' Ruft den Pfad der Datei ab oder legt diesen fest.
        Public Property Path() As String
            Get
                ' FullName is the absolute form of the path given, so a relative path returns here
                ' resolved against the current directory.
                Return pFileInfo.FullName
            End Get
            Set(ByVal value As String)
                ' Unlike the constructor, this does not check that the new path exists.
                pFileInfo = New FileInfo(value)
                ' Clearing first is required because InitializeRights only sets flags; without it
                ' rights of the old path would stay set.
                ResetRights()
                InitializeRights()
            End Set
        End Property

        ' Überprüft, ob das 'right' über die übergebene Regel verfügt.
        Private Function [Contains](ByVal right As String, ByVal rule As FileSystemAccessRule) As Boolean
            ' Turns the right name back into its flag value and reports whether the rule contains
            ' every bit of it. Example: ReadData is 1 and WriteData is 2; a rule with rights 3
            ' contains both, while a rule with rights 1 gives (2 And 1) = 0, which is not 2, so
            ' WriteData is not matched.
            Dim curRight As FileSystemRights = DirectCast([Enum].Parse(GetType(FileSystemRights), right), FileSystemRights)
            Return (curRight And rule.FileSystemRights) = curRight
        End Function

        ' Erfassen aller allgemeinen Berechtigungen
        Public Function GetAllowedRights() As String
            ' Names of all Can... properties that currently return True, separated by "; ", with
            ' the "Can" prefix removed.
            Return GetRights(True)
        End Function

        ' Erfassen aller verweigerten Berechtigungen 
        Public Function GetDeniedRights() As String
            ' Names of all Can... properties that currently return False; this includes rights
            ' that are merely not granted, not only explicitly denied ones.
            Return GetRights(False)
        End Function

        ' Ruft eine Zeichenfolge mit Berechtigungen ab, die abhängig vom Parameter rightState allow oder deny entsprechen.
        Private Function GetRights(ByVal rightState As Boolean) As String
            ' Collects property names via reflection, so a new public property whose name starts
            ' with "Can" and returns Boolean is picked up automatically. The order is whatever
            ' reflection returns.
            Dim sb As New StringBuilder

            For Each info As PropertyInfo In [GetType]().GetProperties
                Dim curValue As Boolean
                ' info.CanRead is the PropertyInfo flag for a readable property, not this class's
                ' CanRead right; TryParse on the value's text converts the Boolean result, and
                ' non-Boolean properties fail it and are skipped.
                If info.Name.StartsWith("Can") AndAlso info.CanRead AndAlso
                    Boolean.TryParse(info.GetValue(Me, Nothing).ToString, curValue) AndAlso
                    curValue = rightState Then
                    ' Substring(3) removes the "Can" prefix, so CanReadData is listed as
                    ' "ReadData".
                    sb.Append(info.Name.Substring(3) + "; ")
                End If
            Next

            ' Drops the trailing "; " after the last name; an empty builder stays empty and "" is
            ' returned. Example: "Read; ReadData; " becomes "Read; ReadData".
            If sb.Length > 2 Then sb.Remove(sb.Length - 2, 2)
            Return sb.ToString
        End Function

        ' initialisiert alle FileSystemRights für den angegebenen Benutzer
        Private Sub InitializeRights()
            ' Without a user SID there is nothing to compare rules against, so all flags keep
            ' their current values.
            If pUser.User Is Nothing Then Exit Sub
            ' Path reads pFileInfo.FullName, so this branch clears all flags when that name is
            ' empty.
            If String.IsNullOrEmpty(Path) Then
                ' no path defined --> remove all flags
                ResetRights()
                Exit Sub
            End If

            ' Reads both explicit and inherited entries with identities as SecurityIdentifier, so
            ' they compare directly with the user's and groups' SIDs below.
            Dim accessRules As AuthorizationRuleCollection = pFileInfo.GetAccessControl() _
                .GetAccessRules(True, True, GetType(Principal.SecurityIdentifier))

            ' First pass: entries for the user's own SID.
            For i As Int32 = 0 To accessRules.Count - 1
                Dim rule As FileSystemAccessRule = DirectCast(accessRules.Item(i), FileSystemAccessRule)
                ' Entries flagged InheritOnly apply only to child objects, not to this file or
                ' folder, so they are ignored.
                If pUser.User.Equals(rule.IdentityReference) AndAlso
                    (rule.PropagationFlags And PropagationFlags.InheritOnly) = PropagationFlags.None Then
                    For Each right As String In [Enum].GetNames(GetType(FileSystemRights))
                        ' A rule marks every right name whose bits it fully contains, so one entry
                        ' granting FullControl sets Allow on every name, and one Modify entry sets
                        ' Read, Write, ReadData and the other contained rights at once.
                        If Contains(right, rule) Then
                            ' Deny and Allow are tracked separately and never unset here, so an
                            ' allow from one entry and a deny from another leave both True; the
                            ' properties then report False.
                            If AccessControlType.Deny = rule.AccessControlType Then
                                pRights(right).Deny = True
                            Else
                                pRights(right).Allow = True
                            End If
                        End If
                    Next
                End If
            Next

            ' Durchlaufen von Gruppen als Testübereinstimmung verweigert
            Dim groups As Principal.IdentityReferenceCollection = pUser.Groups
            ' Second pass: the same evaluation for every group SID of the user, merged into the
            ' same flags, so a deny on any group overrides an allow on the user or another group.
            For i As Int32 = 0 To groups.Count - 1
                For j As Int32 = 0 To accessRules.Count - 1
                    Dim rule As FileSystemAccessRule = DirectCast(accessRules.Item(j), FileSystemAccessRule)
                    If groups.Item(i).Equals(rule.IdentityReference) AndAlso
                        (rule.PropagationFlags And PropagationFlags.InheritOnly) = PropagationFlags.None Then
                        For Each right As String In [Enum].GetNames(GetType(FileSystemRights))
                            If Contains(right, rule) Then
                                If AccessControlType.Deny = rule.AccessControlType Then
                                    pRights(right).Deny = True
                                Else
                                    pRights(right).Allow = True
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        End Sub

        ' Setzen Sie das Flag für alle Rechte zurück.
        Private Sub ResetRights()
            ' Clears both flags on every entry without removing keys, so the dictionary keeps one
            ' entry per right name for the next evaluation.
            For Each value As AccessRight In pRights.Values
                value.Allow = False
                value.Deny = False
            Next
        End Sub

    End Class

End Class
End Namespace
