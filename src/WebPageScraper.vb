' Loads a web page in one shared WebBrowser control, waits for it while pumping Windows messages,
' then cuts a value out of the page's HTML according to a command string. get_page_value stores
' the search terms in shared fields, navigates, attaches page_load_complete and polls
' www_browser_sw. page_load_complete accepts the page only when its text holds both the presearch
' marker and "<HTML". Both methods share www_content: the handler fills it and get_page_value
' trims and returns it, so calls must not overlap.
Imports System.Threading

Public Class WebPageScraper
    Public Shared www_presearch, www_postsearch, www_prefix, www_postfix, www_content As String
    Public Shared www_skip As Integer
    Public Shared www_browser_sw As Integer
    Public Shared www_browser As New Windows.Forms.WebBrowser
    Public Shared Function get_page_value(ByVal url As String, ByVal presearch As String, ByVal postsearch As String, ByVal skip As Integer, ByVal cmd As String)
        Dim ps1, ps2, i As Integer
        www_presearch = presearch
        www_postsearch = postsearch
        www_skip = skip
        ' Content left from an earlier call is dropped, so a page that never loads parses as empty.
        www_content = ""
        ' -1 means still waiting; only page_load_complete sets it to 0.
        www_browser_sw = -1
        ' Browse to the specified URL
        www_browser.ScriptErrorsSuppressed = True
        www_browser.Navigate(url)
        ' DocumentCompleted is raised through the message pump, so attaching after Navigate still
        ' works because Application.DoEvents in the loop below is where it fires.
        AddHandler www_browser.DocumentCompleted, AddressOf page_load_complete
        i = 0
        ' Gives up after 11 one-second sleeps (i reaches 11) even if no acceptable page arrived,
        ' then parses whatever www_content holds.
        Do While www_browser_sw = -1
            Threading.Thread.Sleep(1000)
            Application.DoEvents()
            i = i + 1
            If i > 10 Then Exit Do
        Loop
        RemoveHandler www_browser.DocumentCompleted, AddressOf page_load_complete
        Select Case cmd
            Case "search"
                Try
                    www_presearch = presearch
                    ps1 = www_presearch.Length
                    ' Each pass keeps only the text after the next presearch hit, e.g. "a[x]b[y]c"
                    ' with presearch "[", skip 2 and postsearch "]" leaves "y]c" and yields "y";
                    ' with skip 0 ps2 stays 0 and the cut starts at the beginning.
                    For i = 1 To Int(www_skip)
                        ps2 = www_content.IndexOf(www_presearch)
                        If ps2 = -1 Then Exit For
                        www_content = www_content.Substring(ps2 + ps1)
                    Next
                    ' A missing postsearch gives IndexOf -1, Substring throws, and the Catch
                    ' reports "page return not parsed".
                    If ps2 = -1 Then www_content = "page search failed at index: " Else www_content = www_content.Substring(0, www_content.IndexOf(www_postsearch))
                    If www_content = "" Then www_content = "page return not parsed"
                Catch ex As Exception
                    www_content = "page return not parsed"
                End Try
            Case "view"
TRYFILE:
                ' The name comes from the current second, so names repeat each minute; a failed
                ' delete jumps back and rebuilds the name.
                Dim fn As String = osm_public_variables.APPLICATION_XML_FILE_PATH & "\www_view_" & Now.Second & ".html"
                If Dir(fn, FileAttribute.Normal) = "" Then
                Else
                    Try
                        My.Computer.FileSystem.DeleteFile(fn)
                    Catch ex As Exception
                        GoTo TRYFILE
                    End Try
                End If
                Try
                    common_osl.save_file(www_content, fn)
                    ' Errors from saving or starting the viewer are swallowed, and the raw page
                    ' text is returned.
                    Dim pr As System.Diagnostics.Process = System.Diagnostics.Process.Start(New ProcessStartInfo("firefox.exe") With {.Arguments = Chr(34) & fn & Chr(34), .UseShellExecute = True})
                Catch ex As Exception
                End Try
            Case "mlink"
                Try
                    skip = 1
                    ' The skip argument is overwritten, so only the first link counts: '<a
                    ' href="/index.php/Main.html">' yields "Main".
                    www_presearch = "<a href=" & Chr(34) & "/index.php/"
                    ps1 = www_presearch.Length
                    For i = 1 To Int(skip)
                        ps2 = www_content.IndexOf(www_presearch)
                        ' A page without the link is not parsed.
                        If ps2 = -1 Then Throw New Exception("link not found")
                        www_content = www_content.Substring(ps2 + ps1)
                    Next
                    www_content = www_content.Substring(0, www_content.IndexOf("."))
                Catch ex As Exception
                    www_content = "page return not parsed"
                End Try
            Case Else
                www_content = "undefined www cmd request"
        End Select
        Return www_content
    End Function
    Public Shared Sub page_load_complete()
        www_content = www_browser.DocumentText
        If www_content <> "" Then
            ' An empty presearch always matches, since IndexOf("") returns 0.
            If www_content.ToUpper.IndexOf(www_presearch.ToUpper) > -1 And www_content.ToUpper.IndexOf("<HTML") > -1 Then
                www_browser_sw = 0
            End If
        End If
    End Sub
End Class
