Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Management


''' <summary>
''' Gathers machine identity (name, MAC, IP), runs network probes (ping, arp, HTTP), reads and
''' writes text files, scrubs input text, and checks a licence against either a web service or a SQL
''' Server devices table. Both licence checks leave their outcome in shared fields (LICENSE_STATUS,
''' LICENSE_EXPIRATION_DATE, SUPPORT_EXPIRATION_DATE, CURRENT_VERSION) for other code to read
''' afterwards. validate_license_key_database calls common_database.get_connectionstrings itself,
''' then feeds get_my_mac_address, get_my_computer_name and sanitize_data into its queries.
''' validate_license_key_website joins the identity with tildes, encrypts it with RijndaelSimple and
''' reads the server's reply through get_web_page_content.
''' </summary>
Public Class common_osl
    Public Shared RND As New System.Random
    ''' <summary>
    ''' Result of validate_license_key_database: reset to 0 on entry, -1 when the device is
    ''' accepted, -98 when the key pair belongs to another device or the stored MAC differs, and -99
    ''' when the stored expiration date has passed.
    ''' </summary>
    Public Shared LICENSE_STATUS As Integer
    ''' <summary>
    ''' Taken from the website reply on "User Validated"; cleared to "" on "Invalid License",
    ''' "Account Expired" and "Account Disabled".
    ''' </summary>
    Public Shared LICENSE_EXPIRATION_DATE As String
    Public Shared LICENSED_VERSION As String
    Public Shared VERSION_STATUS As String
    ''' <summary>
    ''' Set from the website reply on "User Validated" and cleared only on "Invalid License".
    ''' </summary>
    Public Shared SUPPORT_EXPIRATION_DATE As String
    ''' <summary>
    ''' Only the website check writes this, from the fifth field of the decrypted reply.
    ''' </summary>
    Public Shared CURRENT_VERSION As String


    ''' <summary>
    ''' Blocks the calling thread for about the given number of seconds while still pumping window
    ''' messages, so the UI keeps repainting; seconds is an Object and is converted by the For loop,
    ''' so wait(3) runs three outer passes.
    ''' </summary>
    Shared Sub wait(ByVal seconds As Object)
        Try
            For i As Integer = 1 To seconds

                Application.DoEvents()

                ' Ten passes of four 25 ms sleeps make 1000 ms per outer pass, with DoEvents
                ' between every sleep so no message waits more than about 25 ms plus handling
                ' time.
                For ii As Integer = 1 To 10
                    Thread.Sleep(25)
                    Application.DoEvents()
                    Thread.Sleep(25)
                    Application.DoEvents()
                    Thread.Sleep(25)
                    Application.DoEvents()
                    Thread.Sleep(25)
                    Application.DoEvents()
                Next

            Next
        Catch ex As Exception
            ' The exception is caught and not rethrown, so a value that cannot be converted to a
            ' number ends the wait at once with no error for the caller.
            Dim sErrMsg As String = ex.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Deletes any existing file first so DownloadFile always writes a fresh copy; exceptions from
    ''' the delete or the download are not caught here and reach the caller.
    ''' </summary>
    Shared Sub download_file(ByVal url As String, ByVal fle As String, ByVal uid As String, ByVal pwd As String)
        If IO.File.Exists(fle) = True Then
            Kill(fle)
        End If
        My.Computer.Network.DownloadFile(url, fle)
    End Sub

    Shared Function get_my_computer_name()
        Return Environment.MachineName
    End Function

    ''' <summary>
    ''' Returns the first interface whose PhysicalAddress text is non-empty, as uppercase hex digits
    ''' with no separators; this text is the device identity used by the database licence check.
    ''' </summary>
    Shared Function get_my_mac_address()
        Dim interfaces() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()

        For i = 0 To interfaces.Count - 1
            If interfaces(i).GetPhysicalAddress.ToString <> "" Then
                Return interfaces(i).GetPhysicalAddress.ToString
            End If
        Next

        ' Reached only when every interface has an empty address; with no interfaces at all,
        ' indexing element 0 throws IndexOutOfRangeException.
        Return interfaces(0).GetPhysicalAddress.ToString
    End Function

    Shared Sub CloseModalWindows()

    End Sub

    ''' <summary>
    ''' Runs "arp -a" for one IP and cuts a token out of its text: everything after the first "---",
    ''' trimmed, then everything after the first space, trimmed, then the first space-separated
    ''' word. Any exception gives "".
    ''' </summary>
    Shared Function get_mac_address(ByVal ip_address As String)
        Dim fields(50) As String
        Dim FromSpot As String
        Dim ToSpot As String
        Dim mac_address As String
        Dim oProcessStartInfo As System.Diagnostics.ProcessStartInfo
        ' UseShellExecute must be False for RedirectStandardOutput to be allowed, otherwise
        ' Process.Start throws.
        oProcessStartInfo = New System.Diagnostics.ProcessStartInfo("arp", "-a " & ip_address)
        oProcessStartInfo.UseShellExecute = False
        oProcessStartInfo.RedirectStandardOutput = True

        Try
            Dim oProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(oProcessStartInfo)
            Dim arp_results As String = oProcess.StandardOutput.ReadToEnd
            FromSpot = "---"
            ' If "---" is absent, IndexOf gives -1 and the cut starts at index 2 (-1 + 3), so no
            ' exception is raised and some later token is returned instead of "".
            ToSpot = arp_results.Substring(arp_results.IndexOf(FromSpot) + FromSpot.Length).Trim
            FromSpot = " "
            mac_address = ToSpot.Substring(ToSpot.IndexOf(FromSpot) + FromSpot.Length).Trim.Split(New Char() {" "c})(0)
        Catch ex As Exception
            mac_address = ""
        End Try

        Return mac_address
    End Function


    ''' <summary>
    ''' Runs ping.exe with one echo request in a hidden window, at most twice, and returns
    ''' "Connected" or "Not Connected"; the result is text, not a Boolean.
    ''' </summary>
    Shared Function get_ping(ByVal address As String)
        Dim fields(9) As String
        Dim FromSpot As String
        Dim ToSpot As String
        Dim network_connection As String
        Dim ping_result As String
        Dim p As Process = New Process
        p.StartInfo.FileName = "ping.exe"
        p.StartInfo.Arguments = "-n 1 " & " " & address & " " & ""
        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.CreateNoWindow = True
        Dim r As System.IO.StreamReader
        Dim strLine As String
        For i = 1 To 2
            Dim status As Boolean
            status = p.Start()
            p.WaitForExit()
            r = p.StandardOutput
            ' Disposing the reader closes the redirected output stream once its whole text has
            ' been read.
            Using (r)
                strLine = r.ReadToEnd()
            End Using
            fields = strLine.Split(New Char() {" "c})
            ' Both substrings must be found in the uppercased output for an attempt to count as
            ' connected; otherwise the status is "Not Connected" and the loop tries once more.
            If strLine.ToUpper.IndexOf("reply from " & address.ToUpper) > -1 And strLine.ToUpper.IndexOf("time" & address) > -1 Then
                ping_result = "Connected"
                Exit For
            Else
                ping_result = "Not Connected"
            End If
            ' The 100 ms pause runs after every failed attempt, including the last one; a success
            ' leaves the loop before it.
            System.Threading.Thread.Sleep(100)
        Next
        Return ping_result
    End Function

    ''' <summary>
    ''' Overwrites the file with value followed by a line break; on any exception it jumps back to
    ''' the label and tries again at once with no delay, so a locked file is retried until
    ''' CreateText and WriteLine both succeed.
    ''' </summary>
    Shared Sub save_file(ByVal value As Object, ByVal file_name As Object)
Write:
        Dim sw As StreamWriter
        Dim ret As Boolean = False
        Try
            sw = File.CreateText(file_name)
            sw.WriteLine(value)
        Catch ex As Exception
            GoTo Write
        End Try
        ' Close flushes the buffered text to disk; without it the written line could be lost.
        sw.Close()
    End Sub

    ''' <summary>
    ''' Returns the first address listed for this host's DNS name as text, or "" when the lookup
    ''' fails.
    ''' </summary>
    Shared Function get_my_ip_address()
        Dim ip_address As String
        Try
            ip_address = Dns.GetHostByName(Dns.GetHostName).AddressList(0).ToString
        Catch err As Exception
            ip_address = ""
        End Try
        Return ip_address
    End Function

    ''' <summary>
    ''' Returns the HTTP status code as text (a 200 reply gives "200"), or "Not Connected" for an
    ''' empty url or any failure; GetResponse throws WebException for 4xx and 5xx replies, so a 404
    ''' also yields "Not Connected".
    ''' </summary>
    Shared Function get_http_status(ByVal url)
        Dim response As HttpWebResponse
        Dim stat As String
        Dim test(99) As String
        If url <> "" Then
            ' Spaces, tabs, CR and LF are removed before the URL is split and rebuilt.
            url = url.Replace(" ", "").Replace(vbTab, "")
            url = url.Replace(vbCr, "").Replace(vbLf, "")
            test = url.Split("://")
            url = test(0) & "://" & test(2)
            Try
                ' Piece 3 exists only when the split produced more pieces; the empty Catch keeps
                ' the shorter URL when it does not.
                url = url & "://" & test(3)
            Catch
            End Try
            Try
                Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
                response = req.GetResponse()
                stat = response.StatusCode
                response.Close()
            Catch ex As WebException
                stat = "Not Connected"
            Catch ex As Exception
                stat = "Not Connected"
            End Try
        Else
            stat = "Not Connected"
        End If
        Return stat
    End Function

    ''' <summary>
    ''' Returns the whole response body as text; nothing is caught here, so network errors reach the
    ''' caller, which validate_license_key_website turns into False.
    ''' </summary>
    Shared Function get_web_page_content(ByVal url As String)
        Dim wrespfromurl As WebResponse
        Dim returned_content As StreamReader

        wrespfromurl = WebRequest.Create(url).GetResponse

        returned_content = New StreamReader(wrespfromurl.GetResponseStream)

        Return returned_content.ReadToEnd

    End Function

    ''' <summary>
    ''' Deletes the file if Dir finds it, and on any error sleeps 100 ms and tries again, so a file
    ''' held open by another process is retried until it can be deleted. Dir and Kill both accept
    ''' wildcards, so a pattern deletes every match.
    ''' </summary>
    Shared Sub kill_file(ByRef fle)
Del:
        Try
            If Dir(fle) <> "" Then
                Kill(fle)
            End If
        Catch ex As Exception
            Thread.Sleep(100)
            GoTo Del
        End Try
    End Sub
    ''' <summary>
    ''' Case-insensitive substring match on process names, so "note" matches "notepad"; True on the
    ''' first match.
    ''' </summary>
    Shared Function IsProcessRunning(ByVal name As String) As Boolean
        Try
            Dim tmp As String
            For Each clsProcess As Process In Process.GetProcesses()
                tmp = tmp & clsProcess.ToString & vbCrLf
                If clsProcess.ProcessName.ToUpper.IndexOf(name.ToUpper) > -1 Then
                    Return True
                End If
            Next
            ' Any exception while listing processes falls through to the end of the function,
            ' which gives the Boolean default False.
            Return False
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Single-attempt variant of save_file: overwrites the file with value and a line break, and
    ''' swallows any error, so the caller cannot tell whether the write happened.
    ''' </summary>
    Shared Sub save_text_file(ByVal value As Object, ByVal file_name As Object)
        Dim sw As StreamWriter
        Dim ret As Boolean = False
        Try
            sw = File.CreateText(file_name)
            sw.WriteLine(value)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Joins path and name with a backslash and overwrites that file with value's text; errors are
    ''' not caught.
    ''' </summary>
    Shared Sub save_generic_file(ByVal value As Object, ByVal file_name As Object, ByVal file_path As Object, ByVal file_type As Object)
        File.WriteAllText(file_path & "\" & file_name, value)
    End Sub

    ''' <summary>
    ''' Returns 0 when every character is a space or an ASCII letter or digit, and -1 at the first
    ''' other character; "ab 12" gives 0, "ab-1" gives -1 because '-' is 45, and "" gives 0.
    ''' </summary>
    Shared Function check_special_characters(ByVal value)
        Try
            Dim ret_val As Integer = 0
            For i = 0 To value.Length - 1
                ' The empty branches accept code 32 (space), 48 to 57 (digits), 65 to 90 (A to Z)
                ' and 97 to 122 (a to z); everything else, accented letters included, falls to
                ' Else.
                If AscW(value.Substring(i, 1)) = 32 Then
                ElseIf AscW(value.Substring(i, 1)) > 47 And AscW(value.Substring(i, 1)) < 58 Then
                ElseIf AscW(value.Substring(i, 1)) > 64 And AscW(value.Substring(i, 1)) < 91 Then
                ElseIf AscW(value.Substring(i, 1)) > 96 And AscW(value.Substring(i, 1)) < 123 Then
                Else
                    ret_val = -1
                    GoTo exit_check_special_characters
                End If
            Next
exit_check_special_characters:
            ' A Nothing value throws on Length, the Catch swallows it, and the function then
            ' returns Nothing rather than 0 or -1.
            Return ret_val
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the first line of the file, or Nothing when the file is missing or that line is
    ''' empty, because the function's return value is assigned only inside the last If.
    ''' </summary>
    Shared Function read_file_first_line(ByVal file_name)
        Dim ret_value As String
        Dim file_path As String
        Try
            If Dir(file_name) <> "" Then
Read:
                Try
                    file_path = file_name
                    Using sr As New IO.StreamReader(file_path)
                        Try
                            ret_value = sr.ReadLine
                        Catch ex As Exception

                        End Try
                    End Using
                Catch ex As Exception
                    ' A failure opening the file jumps back and retries with no delay until the
                    ' reader can be created.
                    GoTo Read
                End Try
            End If
            If ret_value <> "" Then
                ret_value = ret_value.Replace(vbCr, "")
                ret_value = ret_value.Replace(vbNewLine, "")
                read_file_first_line = ret_value
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Rewrites value in place (ByRef). First, each listed keyword found case-insensitively is
    ''' replaced by a single quote and the whole value is lowercased; then the quotes are ignored
    ''' and a second keyword list decides between replacing value with "invalid_input" and stripping
    ''' tokens for the given level.
    ''' </summary>
    Shared Sub sanitize_data(ByRef value, ByVal level)
        Try
            Dim return_value As Integer = 0
            ' InStr runs on the lowercased text but Replace is case-sensitive, so "drop x" becomes
            ' "' x" while "DROP x" only becomes "drop x", which the second pass then rejects.
            ' Short words match inside longer ones: "reset" becomes "re'".
            If InStr(LCase(value), "xp_") > 0 Then value = LCase(Replace(value, "xp_", "'"))
            If InStr(LCase(value), "--") > 0 Then value = LCase(Replace(value, "--", "'"))
            If InStr(LCase(value), "update") > 0 Then value = LCase(Replace(value, "update", "'"))
            If InStr(LCase(value), "insert") > 0 Then value = LCase(Replace(value, "insert", "'"))
            If InStr(LCase(value), "create") > 0 Then value = LCase(Replace(value, "create", "'"))
            If InStr(LCase(value), "drop") > 0 Then value = LCase(Replace(value, "drop", "'"))
            If InStr(LCase(value), "delete") > 0 Then value = LCase(Replace(value, "delete", "'"))
            If InStr(LCase(value), "alter") > 0 Then value = LCase(Replace(value, "alter", "'"))
            If InStr(LCase(value), "char") > 0 Then value = LCase(Replace(value, "char", "'"))
            If InStr(LCase(value), "set") > 0 Then value = LCase(Replace(value, "set", "'"))
            If InStr(LCase(value), "script") > 0 Then value = LCase(Replace(value, "script", "'"))
            If InStr(LCase(value), "cursor") > 0 Then value = LCase(Replace(value, "cursor", "'"))
            If InStr(LCase(value), "table") > 0 Then value = LCase(Replace(value, "table", "'"))
            If InStr(LCase(value), "into") > 0 Then value = LCase(Replace(value, "into", "'"))
            If InStr(LCase(value), "database") > 0 Then value = LCase(Replace(value, "database", "'"))
            ' check_value is value without quotes; each later match overwrites return_value, so
            ' the last matching test decides the code, e.g. text containing both "union" and
            ' "script" gives 103.
            Dim check_value As String = LCase(Replace(value, "'", ""))
            If InStr(LCase(check_value), "create") > 0 Then
                return_value = 101
            End If
            If InStr(LCase(check_value), "update") > 0 Then
                return_value = 1020
            End If
            If InStr(LCase(check_value), "delete") > 0 Then
                return_value = 1021
            End If
            If InStr(LCase(check_value), "drop") > 0 Then
                return_value = 1022
            End If
            If InStr(LCase(check_value), "alter") > 0 Then
                return_value = 1023
            End If
            If InStr(LCase(check_value), "union") > 0 Then
                return_value = 1024
            End If
            If InStr(LCase(check_value), "insert") > 0 Then
                return_value = 1025
            End If
            If InStr(LCase(check_value), "sp_") > 0 Then
                return_value = 1026
            End If
            If InStr(LCase(check_value), "xp_") > 0 Then
                return_value = 1027
            End If
            If InStr(LCase(check_value), "--") > 0 Then
                return_value = 1028
            End If
            If InStr(LCase(check_value), "cursor") > 0 Then
                return_value = 1029
            End If
            If InStr(LCase(check_value), "script") > 0 Then
                return_value = 103
            End If
            If InStr(LCase(check_value), "alert") > 0 Then
                return_value = 104
            End If
            If InStr(LCase(check_value), "prompt") > 0 Then
                return_value = 105
            End If
            If InStr(LCase(check_value), "navigate") > 0 Then
                return_value = 106
            End If
            If InStr(LCase(check_value), "window.open") > 0 Then
                return_value = 107
            End If
            If InStr(LCase(check_value), "onerror=") > 0 Then
                return_value = 108
            End If
            If InStr(LCase(check_value), "onmouseover=") > 0 Then
                return_value = 109
            End If
            If InStr(LCase(check_value), "onmouseout=") > 0 Then
                return_value = 110
            End If
            If InStr(LCase(check_value), "onload=") > 0 Then
                return_value = 111
            End If
            If InStr(LCase(check_value), "onblur=") > 0 Then
                return_value = 112
            End If
            If InStr(LCase(check_value), "onfocus=") > 0 Then
                return_value = 113
            End If
            If InStr(LCase(check_value), "onkeypress=") > 0 Then
                return_value = 114
            End If
            If InStr(LCase(check_value), "document.location=") > 0 Then
                return_value = 115
            End If
            If InStr(LCase(check_value), "vbscript") > 0 Then
                return_value = 116
            End If
            If InStr(LCase(check_value), "jscript") > 0 Then
                return_value = 117
            End If
            ' Level 1 strips the full token list; level 2 keeps quotes, "echo" and "%"; level 3
            ' keeps "exit", "select", "trace", quotes and "["; level 4 strips only "{", "}" and
            ' ")". Any other level leaves value as is. Removals are case-sensitive.
            If return_value = 0 Then
                Select Case level
                    Case 1
                        value = Replace(value, "quit", "")
                        value = Replace(value, "exit", "")
                        value = Replace(value, "type", "")
                        value = Replace(value, "move", "")
                        value = Replace(value, "select", "")
                        value = Replace(value, "trace", "")
                        value = Replace(value, "'", "")
                        value = Replace(value, "$", "")
                        value = Replace(value, "{", "")
                        value = Replace(value, "}", "")
                        value = Replace(value, "script", "")
                        value = Replace(value, "kill", "")
                        value = Replace(value, "echo", "")
                        value = Replace(value, "%", "")
                        value = Replace(value, "=", "")
                        value = Replace(value, "(", "")
                        value = Replace(value, ")", "")
                        value = Replace(value, "[", "")
                        value = Replace(value, "]", "")
                    Case 2
                        value = Replace(value, "quit", "")
                        value = Replace(value, "exit", "")
                        value = Replace(value, "type", "")
                        value = Replace(value, "move", "")
                        value = Replace(value, "select", "")
                        value = Replace(value, "trace", "")
                        value = Replace(value, "$", "")
                        value = Replace(value, "{", "")
                        value = Replace(value, "}", "")
                        value = Replace(value, "script", "")
                        value = Replace(value, "kill", "")
                        value = Replace(value, "=", "")
                        value = Replace(value, "(", "")
                        value = Replace(value, ")", "")
                        value = Replace(value, "[", "")
                        value = Replace(value, "]", "")
                    Case 3
                        value = Replace(value, "quit", "")
                        value = Replace(value, "type", "")
                        value = Replace(value, "move", "")
                        value = Replace(value, "$", "")
                        value = Replace(value, "{", "")
                        value = Replace(value, "}", "")
                        value = Replace(value, "script", "")
                        value = Replace(value, "kill", "")
                        value = Replace(value, "echo", "")
                        value = Replace(value, "%", "")
                        value = Replace(value, "=", "")
                        value = Replace(value, "(", "")
                        value = Replace(value, ")", "")
                        value = Replace(value, "]", "")
                    Case 4
                        value = Replace(value, "{", "")
                        value = Replace(value, "}", "")
                        value = Replace(value, ")", "")

                End Select
            Else
                ' The numeric code is kept only in a local; callers see just the literal
                ' "invalid_input".
                value = "invalid_input"
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the file's lines each followed by LF, or Nothing when the file is missing. Reading
    ''' stops at the first empty line as well as at end of file, because a Nothing line compares
    ''' equal to "" in Visual Basic.
    ''' </summary>
    Shared Function read_file_contents(ByVal file_name)
        Dim file_contents As String = ""
        Dim file_line As String
        Dim ret_value As String
        Dim line_counter As Integer = 0
        Dim file_path As String
        Try
            If Dir(file_name) <> "" Then
Read:
                Try
                    file_path = file_name
                    Using sr As New StreamReader(file_path)
                        Try
                            Do
                                file_line = sr.ReadLine()
                                If file_line = "" Then
                                    Exit Do
                                End If
                                line_counter = line_counter + 1
                                file_contents = file_contents & file_line & vbCrLf
                            Loop
                        Catch ex As Exception

                        End Try
                    End Using
                Catch ex As Exception
                    ' Only a failure creating the reader reaches this retry; errors while reading
                    ' are caught inside and end the loop with what was read so far.
                    GoTo Read
                End Try
                ' Removing CR turns each CRLF into LF, so lines "a" and "b" give "a" & LF & "b" &
                ' LF.
                file_contents = file_contents.Replace(vbCr, "")
                If line_counter = 1 Then
                    file_contents = file_contents.Replace(vbNewLine, "")
                End If
                read_file_contents = file_contents
            End If
        Catch ex As Exception

        End Try
    End Function

    Shared Function GetFileProperties(ByVal FileName As String) As Dictionary(Of Integer, KeyValuePair(Of String, String))
    End Function

    ''' <summary>
    ''' Removes each listed token in order, case-sensitively; "a';--b" loses the quote, then the
    ''' semicolon, then "--", giving "ab". A Nothing value throws.
    ''' </summary>
    Shared Function remove_special_characters(ByVal value As String)
        value = value.Replace("'", "")
        value = value.Replace(";", "")
        value = value.Replace("--", "")
        value = value.Replace("/*", "")
        value = value.Replace("*/", "")
        value = value.Replace("exec", "")
        value = value.Replace("xp_", "")
        value = value.Replace("sp_", "")
        value = value.Replace("drop", "")
        value = value.Replace("delete", "")

        Return value
    End Function


    ''' <summary>
    ''' Sends product, account, key, computer name, MAC and version as one tilde-joined, encrypted
    ''' string and reads a tilde-separated reply. Returns True, False, -98 (expired) or -99
    ''' (disabled); a first field matching no Case leaves the Select and returns Nothing. On "User
    ''' Validated" the caller's account_id and license_key are overwritten.
    ''' </summary>
    Shared Function validate_license_key_website(ByRef account_id As String, ByRef license_key As String, computer_name As String, mac_address As String, product_id As String, ByVal current_version As String)
        Dim url As String
        Dim file_text(9) As String
        Try
            url = product_id & "~" & account_id & "~" & license_key & "~" & computer_name & "~" & mac_address & "~" & current_version

            url = RijndaelSimple.Encrypt(url, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
            ' Base64 can contain "+", which a query string reads as a space, so it is sent as
            ' "[p]"; "/" and "=" are left as they are.
            url = url.Replace("+", "[p]")


            Dim full_url As String
            If System.Net.Dns.GetHostName.ToUpper = "DEVLAPTOP" Then
                full_url = "http://www.license.example/license_database.asp?u_t=" & url
            Else
                full_url = "http://www.license.example/license_database.asp?u_t=" & url
            End If
            ' The reply's first field is the status; on success the second field is itself an
            ' encrypted tilde list of encrypted account id, encrypted key, licence expiry, support
            ' expiry and current version.
            file_text = CStr(get_web_page_content(full_url)).Split(New Char() {"~"c})
            Select Case file_text(0)
                Case "Invalid License"
                    LICENSE_EXPIRATION_DATE = ""
                    SUPPORT_EXPIRATION_DATE = ""
                    Return False
                Case "User Validated"
                    file_text(1) = RijndaelSimple.Decrypt(file_text(1), encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                    file_text = file_text(1).Split(New Char() {"~"c})
                    account_id = RijndaelSimple.Decrypt(file_text(0), encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                    license_key = RijndaelSimple.Decrypt(file_text(1), encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)
                    LICENSE_EXPIRATION_DATE = file_text(2)
                    SUPPORT_EXPIRATION_DATE = file_text(3)
                    CURRENT_VERSION = file_text(4)
                    Return True
                Case "Account Expired"
                    LICENSE_EXPIRATION_DATE = ""
                    Return -98
                Case "Account Disabled"
                    LICENSE_EXPIRATION_DATE = ""
                    Return -99
            End Select
        Catch ex As Exception
            ' Network errors, bad Base64 and replies with too few fields all end here as False,
            ' leaving the shared fields unchanged.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides LICENSE_STATUS from the devices table keyed by this machine's MAC. account_id and
    ''' license_key are sanitised in place at level 1, and may be filled from the stored row; any
    ''' exception is swallowed and leaves LICENSE_STATUS at whatever was set so far, 0 if nothing
    ''' was decided.
    ''' </summary>
    Shared Sub validate_license_key_database(ByRef account_id As String, ByRef license_key As String, ByRef current_version As String)
        Try
            Dim mac_address As String
            Dim computer_name As String
            Dim SQLString As String
            Dim RetVal, time_left As Integer
            Dim cn_osl As SqlConnection
            Dim rs_osl As SqlDataReader
            Dim cmd_osl As SqlCommand
            Dim cn_public As SqlConnection
            Dim cmd_public As SqlCommand
            Dim msg As String
            Dim xLicenseKey As String

            LICENSE_STATUS = 0

            mac_address = get_my_mac_address()
            computer_name = get_my_computer_name()
            ' The connection strings read below are filled by this call, so it must run before
            ' either SqlConnection is created.
            common_database.get_connectionstrings()
            RetVal = -1

            sanitize_data(account_id, 1)
            sanitize_data(license_key, 1)

            cn_osl = New SqlConnection(common_database.OSL_CONNECTIONSTRING)
            cn_osl.Open()

            SQLString = "SELECT * FROM devices WHERE mac_address = @mac_address"
            cmd_osl = New SqlCommand(SQLString, cn_osl)
            cmd_osl.Parameters.AddWithValue("@mac_address", mac_address)
            rs_osl = cmd_osl.ExecuteReader
            Dim rec_exists As Integer = 0
            ' When the caller gave neither an account nor a key, they are filled from the first
            ' row that has both; once account_id is non-empty, later rows leave it alone.
            While (rs_osl.Read())
                rec_exists = -1

                If rs_osl("account_id") <> "" And account_id = "" Then
                    If rs_osl("license_key") <> "" And license_key = "" Then
                        account_id = rs_osl("account_id")
                        license_key = rs_osl("license_key")
                    End If
                End If
            End While
            rs_osl.Close()

            ' No row has this MAC. If the given pair is already used by any device the status is
            ' -98; otherwise a trial row is inserted with empty account and key and expiry 15 days
            ' ahead, e.g. a first run on day D expires on D+15, and the status is -1.
            If rec_exists = 0 Then
                If account_id <> "" And license_key <> "" Then
                    SQLString = "SELECT COUNT(*) AS itemcount FROM devices WHERE account_id = @account_id AND license_key = @license_key"
                    cmd_osl = New SqlCommand(SQLString, cn_osl)
                    cmd_osl.Parameters.AddWithValue("@account_id", If(account_id, ""))
                    cmd_osl.Parameters.AddWithValue("@license_key", If(license_key, ""))
                    rs_osl = cmd_osl.ExecuteReader
                    rs_osl.Read()
                    If rs_osl("itemcount") = 0 Then
                        rec_exists = 0
                    Else
                        rec_exists = -1
                    End If
                    rs_osl.Close()
                End If

                If rec_exists = 0 Then
                    cn_public = New SqlConnection(common_database.OSL_CONNECTIONSTRING)
                    cn_public.Open()
                    SQLString = "INSERT INTO devices "
                    SQLString = SQLString & "(account_id, license_key, computer_name, mac_address, created_date, expiration_date, support_expiration_date, versionx, created_by) "
                    SQLString = SQLString & "VALUES "
                    SQLString = SQLString & "('', '', @computer_name, @mac_address, @created_date, @expiration_date, "
                    SQLString = SQLString & "@support_expiration_date, @versionx, '')"
                    cmd_public = New SqlCommand(SQLString, cn_public)
                    cmd_public.Parameters.AddWithValue("@computer_name", computer_name)
                    cmd_public.Parameters.AddWithValue("@mac_address", mac_address)
                    cmd_public.Parameters.AddWithValue("@created_date", Now)
                    cmd_public.Parameters.AddWithValue("@expiration_date", DateAdd(DateInterval.Day, 15, Now))
                    cmd_public.Parameters.AddWithValue("@support_expiration_date", DateAdd(DateInterval.Day, 15, Now))
                    cmd_public.Parameters.AddWithValue("@versionx", If(current_version, ""))
                    cmd_public.ExecuteNonQuery()
                    cn_public.Close()
                    LICENSE_STATUS = -1
                Else
                    LICENSE_STATUS = -98
                End If
            Else

                ' DATEDIFF in minutes is zero or more while the licence is current: expiry in two
                ' hours gives 120 and is checked further, expiry a day ago gives -1440 and sets
                ' -99.
                SQLString = "SELECT DATEDIFF(minute, @now, expiration_date) AS itemcount, expiration_date, mac_address, account_id, license_key FROM devices WHERE mac_address = @mac_address"
                cmd_osl = New SqlCommand(SQLString, cn_osl)
                cmd_osl.Parameters.AddWithValue("@now", Now)
                cmd_osl.Parameters.AddWithValue("@mac_address", mac_address)
                rs_osl = cmd_osl.ExecuteReader
                While (rs_osl.Read())
                    ' Every row for this MAC is processed in turn, so the last row decides the
                    ' final status.
                    If (rs_osl("itemcount") >= 0) Then
                        If rs_osl("mac_address") = "" Then
                            cn_public = New SqlConnection(common_database.PUBLIC_CONNECTIONSTRING)
                            cn_public.Open()
                            SQLString = "UPDATE devices SET mac_address = @mac_address WHERE account_id = @account_id AND license_key = @license_key"
                            cmd_public = New SqlCommand(SQLString, cn_public)
                            cmd_public.Parameters.AddWithValue("@mac_address", mac_address)
                            cmd_public.Parameters.AddWithValue("@account_id", If(account_id, ""))
                            cmd_public.Parameters.AddWithValue("@license_key", If(license_key, ""))
                            cmd_public.ExecuteNonQuery()
                            cn_public.Close()
                            LICENSE_STATUS = -1
                        Else
                            If account_id <> "" And license_key <> "" Then
                                If rs_osl("account_id") = account_id And rs_osl("license_key") = license_key Then
                                    LICENSE_STATUS = -1
                                End If
                            Else
                                ' The literal "MASTER_LICENSE_KEY" (any case) counts as no key for
                                ' the adoption test below, and on its own is enough for -1 when no
                                ' account id was given.
                                xLicenseKey = license_key
                                If license_key <> "" Then
                                    If license_key.ToUpper = "MASTER_LICENSE_KEY" Then
                                        xLicenseKey = ""
                                    End If
                                End If
                                If account_id = "" And xLicenseKey = "" And rs_osl("account_id") <> "" And rs_osl("license_key") <> "" Then
                                    account_id = rs_osl("account_id")
                                    license_key = rs_osl("license_key")
                                    LICENSE_STATUS = -1
                                ElseIf account_id = "" And license_key <> "" Then
                                    If license_key.ToUpper = "MASTER_LICENSE_KEY" Then
                                        LICENSE_STATUS = -1
                                    End If
                                ElseIf rs_osl("account_id") = "" And rs_osl("license_key") = "" Then
                                    LICENSE_STATUS = -1
                                End If
                            End If

                            ' Runs after the checks above and overrides their -1 with -98 whenever
                            ' the stored MAC differs from this machine's.
                            If rs_osl("mac_address") <> mac_address Then
                                LICENSE_STATUS = -98
                            End If
                        End If
                    Else
                        LICENSE_STATUS = -99
                    End If
                End While
                rs_osl.Close()

            End If
            cn_osl.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Points every devices row holding the given account and key at the given MAC; errors are
    ''' swallowed, so the caller cannot tell whether any row changed.
    ''' </summary>
    Shared Sub transfer_license(ByVal account_id As String, ByVal license_key As String, ByVal mac_address As String)
        Try
            Dim cn_public As SqlConnection
            Dim cmd_public As SqlCommand

            common_database.get_connectionstrings()
            cn_public = New SqlConnection(common_database.PUBLIC_CONNECTIONSTRING)
            cn_public.Open()
            cmd_public = New SqlCommand("UPDATE devices SET mac_address = @mac_address WHERE account_id = @account_id AND license_key = @license_key", cn_public)
            cmd_public.Parameters.AddWithValue("@mac_address", mac_address)
            cmd_public.Parameters.AddWithValue("@account_id", If(account_id, ""))
            cmd_public.Parameters.AddWithValue("@license_key", If(license_key, ""))
            cmd_public.ExecuteNonQuery()
            cn_public.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' GET with a 10-second timeout (10000 ms); returns the body, or the literal "Error" on any
    ''' failure, HTTP error replies included, so a body that is exactly "Error" cannot be told apart
    ''' from a failure.
    ''' </summary>
    Shared Function get_web_content(ByVal url)
        Dim response As HttpWebResponse
        Dim t As String
        Dim test(99) As String
        ' DoEvents before and after the blocking request lets pending window messages be handled.
        Application.DoEvents()
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Method = "GET"
            req.Timeout = 10000
            response = req.GetResponse()
            Application.DoEvents()
            Dim responsereader As StreamReader = New StreamReader(response.GetResponseStream)
            get_web_content = responsereader.ReadToEnd
        Catch ex As Exception
            get_web_content = "Error"
        End Try
    End Function
    ''' <summary>
    ''' Queries WMI Win32_SoundDevice and returns -1 if a device whose Manufacturer is exactly
    ''' "Microsoft" has a Name whose first word equals speaker case-insensitively, else 0; e.g.
    ''' speaker "usb" matches the name "USB Audio Device".
    ''' </summary>
    Shared Function validate_speaker(ByVal speaker As String)
        Dim mos As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_SoundDevice")
        Dim moc As System.Management.ManagementObjectCollection = mos.Get
        Dim mo As System.Management.ManagementObject

        Dim fields(99) As String
        Dim ret_val As Integer = 0

        For Each mo In moc
            ' A device whose properties are missing or not text is skipped by the empty Catch
            ' rather than ending the search.
            Try
                If mo.GetPropertyValue("Manufacturer") = "Microsoft" Then
                    fields = mo.GetPropertyValue("Name").Split(" ")
                    If fields(0).Trim.ToUpper = speaker.ToUpper Then
                        ret_val = -1
                        Exit For
                    End If
                End If
            Catch

            End Try
        Next

        Return ret_val
    End Function
End Class
