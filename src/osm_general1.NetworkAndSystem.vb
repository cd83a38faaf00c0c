' Shared helpers that probe web addresses, check outside network reachability, prepare working
' folders, read marker files into system flags, convert scan delays between seconds and readable
' text, post content over HTTP and flag events whose devices are absent from the node grid. State
' is shared through module-level values: CLOUD_STATUS, SYSTEM_ARMED, SYSTEM_ALERTS_ENABLED and
' SYSTEM_CAMERAS_ENABLED are set here, and create_folders is what assigns MESSAGE_FILE_PATH and
' LOG_FILE_PATH in this file. Failures are mostly swallowed, so callers get a fallback value or an
' unchanged state rather than an exception.
Partial Public Class osm_general1

    Public Shared Function get_http_status(url)

        Dim http_status As String

        'RETURN CODES:
        'Inaccessible - could not connect
        '200 - all is ok

        Dim u_parts(99) As String

        If url <> "" Then

            ' Every space, tab and line break is removed, including any inside the address, before
            ' it is split.
            url = url.Replace(" ", "").Replace(vbTab, "")
            url = url.replace(vbCrLf, "").replace(vbLf, "")

            u_parts = url.Split("/")
            ' Without a scheme and "//" there is no host part, so the address is inaccessible.
            If u_parts.Length < 3 Then Return "Inaccessible"
            url = u_parts(0) & "//" & u_parts(2)

            ' With no path segment, index 3 is out of range and the address stays as scheme and
            ' host only.
            Try
                url = url & "/" & u_parts(3)
            Catch ex As Exception

            End Try

            Try

                ' WebRequest raises WebException for error status codes, so those also end up as
                ' "Inaccessible" rather than their numbers.
                Dim web As Net.HttpWebResponse = CType(Net.WebRequest.Create(url), Net.HttpWebRequest).GetResponse
                ' Assigning the StatusCode enum to a String yields its numeric value, such as
                ' "200".
                http_status = web.StatusCode
                web.Close()

            Catch myerror As System.Net.WebException
                http_status = "Inaccessible"
            Catch ex As Exception
                http_status = "Inaccessible"
            End Try

        Else
            http_status = "Inaccessible"
        End If

        Return http_status

    End Function

    ''' <summary>
    ''' Pings a public host and stores the result in CLOUD_STATUS; any exception from the ping
    ''' counts as no access.
    ''' </summary>
    Public Shared Sub check_cloud_status()

        'checks to see if we can get outside network access

        Try

            If My.Computer.Network.Ping("google.com") = True Then
                CLOUD_STATUS = True
            Else
                CLOUD_STATUS = False
            End If

        Catch ex As Exception
            CLOUD_STATUS = False
        End Try

        ' Under an attached debugger the flag is forced to True whatever the ping returned.
        If Debugger.IsAttached Then
            CLOUD_STATUS = True
        End If

        If LOG_LEVEL = "debug" Then
            log("", "cloud is accessible")
        End If

    End Sub


    ''' <summary>
    ''' Each folder is handled in its own Try so one failure does not stop the rest, and all errors
    ''' are discarded; Dir with vbDirectory returns an empty string when the folder is absent.
    ''' </summary>
    Public Shared Sub create_folders()

        Try

            'make sure message file path exists
            MESSAGE_FILE_PATH = AppDomain.CurrentDomain.BaseDirectory & ".log\smf\"

            If Dir(MESSAGE_FILE_PATH, vbDirectory) = "" Then
                MkDir(MESSAGE_FILE_PATH)
            End If

        Catch ex As Exception

        End Try

        Try

            LOG_FILE_PATH = AppDomain.CurrentDomain.BaseDirectory & ".log\audit\"

            If Dir(LOG_FILE_PATH, vbDirectory) = "" Then
                MkDir(LOG_FILE_PATH)
            End If

        Catch ex As Exception

        End Try

        ' APPLICATION_XML_FILE_PATH must already end with a separator because the file name is
        ' appended directly; the .bak copy goes beside the original, not into .backup.
        Try

            If Dir(AppDomain.CurrentDomain.BaseDirectory & ".backup", vbDirectory) = "" Then
                MkDir(AppDomain.CurrentDomain.BaseDirectory & ".backup")
            End If

            'back up the primary config file if it exists
            If Dir(APPLICATION_XML_FILE_PATH & "sturdy.xml") <> "" Then
                'copy to the backup xml file
                FileCopy(APPLICATION_XML_FILE_PATH & "sturdy.xml", APPLICATION_XML_FILE_PATH & "sturdy.xml.bak")

            End If

        Catch ex As Exception

        End Try

        Try
            If Dir(AppDomain.CurrentDomain.BaseDirectory & ".update", vbDirectory) = "" Then
                MkDir(AppDomain.CurrentDomain.BaseDirectory & ".update")
            End If

        Catch ex As Exception

        End Try

        Dim str_log_folder As String

        Try

            str_log_folder = AppDomain.CurrentDomain.BaseDirectory & ".uploaded_thumbnails"

            If Dir(str_log_folder, vbDirectory) = "" Then
                MkDir(str_log_folder)
            End If

        Catch ex As Exception

        End Try

        Try

            str_log_folder = AppDomain.CurrentDomain.BaseDirectory & ".temp"

            If Dir(str_log_folder, vbDirectory) = "" Then
                MkDir(str_log_folder)
            End If

        Catch ex As Exception

        End Try

        Try

            str_log_folder = AppDomain.CurrentDomain.BaseDirectory & ".log\"

            ''create log folder
            If Dir(str_log_folder, vbDirectory) = "" Then
                MkDir(str_log_folder)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marker files in UPDATE_PATH set the shared flags; each "off" check comes after its "on"
    ''' check, so when both files exist the flag ends False, and a flag with neither file is left
    ''' unchanged.
    ''' </summary>
    Public Shared Sub update_system_state()

        'check for update files

        'arming/unarming
        If System.IO.File.Exists(UPDATE_PATH & "arm.update") Then
            'arm system
            SYSTEM_ARMED = True
        End If

        If System.IO.File.Exists(UPDATE_PATH & "disarm.update") Then
            'disarm system
            SYSTEM_ARMED = False
        End If

        'enabling/disabling alerts
        If System.IO.File.Exists(UPDATE_PATH & "alerts_enabled.update") Then
            SYSTEM_ALERTS_ENABLED = True
        End If

        If System.IO.File.Exists(UPDATE_PATH & "alerts_disabled.update") Then
            SYSTEM_ALERTS_ENABLED = False
        End If

        'enabling/disabling cameras
        If System.IO.File.Exists(UPDATE_PATH & "cameras_enabled.update") Then
            SYSTEM_CAMERAS_ENABLED = True
        End If

        If System.IO.File.Exists(UPDATE_PATH & "cameras_disabled.update") Then
            SYSTEM_CAMERAS_ENABLED = False
        End If

    End Sub

    ''' <summary>
    ''' "integer" turns text like "5 minutes" into seconds (300) and then rescales to interval, so
    ''' MINUTE gives 5; "string" turns seconds into display text; any other direction returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function convert_scan_delay(direction As String, interval As String, value As String)
        'used to convert ###seconds, minutes, hours, days to ###
        'used to convert ### back to a string format

        Dim temp_value As Integer
        Dim temp_value_string As String
        Dim temp_value_array(9) As String

        Select Case direction
                'convert to seconds
            Case "integer"

                ' An empty interval or value gives "0"; a value whose text holds no unit word also
                ' gives "0", since temp_value keeps its default.
                If interval <> "" And value <> "" Then 'only run if non nulls are passed

                    temp_value_array = value.Split(" ")

                    'convert to seconds
                    If value.ToUpper.IndexOf("SECOND") > -1 Then
                        temp_value = Int(temp_value_array(0))
                    End If

                    If value.ToUpper.IndexOf("MINUTE") > -1 Then
                        temp_value = Int(temp_value_array(0)) * 60
                    End If

                    If value.ToUpper.IndexOf("HOUR") > -1 Then
                        temp_value = Int(temp_value_array(0)) * 60 * 60
                    End If

                    If value.ToUpper.IndexOf("DAY") > -1 Then
                        temp_value = Int(temp_value_array(0)) * 60 * 60 * 24
                    End If

                    ' CInt rounds halves to even, so 90 seconds as MINUTE gives 2 and 150 seconds
                    ' gives 2; "SECOND" or an unknown interval leaves the value in seconds.
                    Select Case interval
                        Case "SECOND"
                        Case "MINUTE"
                            temp_value = CInt(temp_value / 60)
                        Case "HOUR"
                            temp_value = CInt(temp_value / 3600)
                        Case "DAY"
                            temp_value = CInt(temp_value / 86400)
                    End Select

                Else

                    temp_value = 0

                End If

                temp_value_string = temp_value.ToString
                Return temp_value_string

                'convert to a string for display
            Case "string"

                ' Int drops any fraction, so "90.7" is treated as 90 for choosing the unit.
                temp_value = CInt(Int(value))

                'if gt 60 then minutes
                If temp_value < 60 Then

                    ' The original text is used here, not the truncated number.
                    temp_value_string = value & " seconds"

                ElseIf temp_value < 3600 Then

                    If (temp_value / 60) = 1 Then
                        temp_value_string = "1 minute"
                    Else
                        ' Division yields a Double, so 90 seconds shows as "1.5 minutes" while 120
                        ' shows as "2 minutes".
                        temp_value_string = temp_value / 60 & " minutes"
                    End If

                ElseIf temp_value < 86400 Then 'less than 24 hours

                    If (temp_value / 3600) = 1 Then
                        temp_value_string = "1 hour"
                    Else
                        temp_value_string = temp_value / 3600 & " hours"
                    End If

                Else

                    If (temp_value / 86400) = 1 Then
                        temp_value_string = "1 day"
                    Else
                        temp_value_string = temp_value / 86400 & " days"
                    End If

                End If

                Return temp_value_string

        End Select

    End Function

    ''' <summary>
    ''' Sends post_content as a UTF-8 POST body and returns the reply text, or Nothing if any step
    ''' throws.
    ''' </summary>
    Public Shared Function get_http_post_content(url As String, post_content As String)

        Dim strReply As String

        Try
            Dim request = System.Net.WebRequest.Create(url)

            Dim bytes = System.Text.Encoding.UTF8.GetBytes(post_content)
            request.Method = "POST"

            ' ContentLength is the encoded byte count, which differs from the character count for
            ' non-ASCII text, and must be set before the request stream is opened.
            request.ContentLength = bytes.Length
            Using os = request.GetRequestStream()
                os.Write(bytes, 0, bytes.Length)
            End Using

            ' The response, its stream and the reader are closed even when reading throws.
            Using response = request.GetResponse(), response_stream = response.GetResponseStream(), reader = New System.IO.StreamReader(response_stream)
                strReply = reader.ReadToEnd()
            End Using

            Return strReply

        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' For each event row with a non-empty first cell, looks for a node whose column 4 prefix
    ''' before "_" equals the event's column 16 or 26 value; when none matches, the row is switched
    ''' off by writing "no" to a column chosen by its column 16 value.
    ''' </summary>
    Public Shared Sub remove_events_without_devices()

        Dim event_server_name As String

        Dim event_enabled As Integer
        Dim temp_server_element_array(5) As String

        Dim i_node_number As Integer
        Dim i_event_number As Integer


        For i_event_number = frm_Data.o_event_list.Rows.Count - 1 To 0 Step -1

            If frm_Data.o_event_list.Item(0, i_event_number).Value <> "" Then

                event_enabled = 0

                For i_node_number = 0 To frm_Data.o_node_list.Rows.Count - 1

                    If frm_Data.o_node_list.Item(4, i_node_number).Value <> "" Then

                        ' For a node value "cam1_x" the compared prefix is "cam1"; an event whose
                        ' column 26 is "cam1" is then kept.
                        temp_server_element_array = frm_Data.o_node_list.Item(4, i_node_number).Value.Split("_")

                        event_server_name = frm_Data.o_event_list.Item(16, i_event_number).Value & "_" & temp_server_element_array(0) & "_" & frm_Data.o_event_list.Item(26, i_event_number).Value & "_" & temp_server_element_array(0)

                        If frm_Data.o_event_list.Item(16, i_event_number).Value = temp_server_element_array(0) Then
                            event_enabled = -1
                        End If

                        If frm_Data.o_event_list.Item(26, i_event_number).Value = temp_server_element_array(0) Then
                            event_enabled = -1
                        End If

                    End If

                Next

                If event_enabled = 0 Then

                    ' "cameras" and "server" events are switched off in column 18, "cloud" events
                    ' in column 28, and any other value is left as it is.
                    Select Case frm_Data.o_event_list.Item(16, i_event_number).Value

                        Case Is = "cameras"
                            frm_Data.o_event_list.Item(18, i_event_number).Value = "no"

                        Case Is = "cloud"
                            frm_Data.o_event_list.Item(28, i_event_number).Value = "no"

                        Case Is = "server"
                            frm_Data.o_event_list.Item(18, i_event_number).Value = "no"

                    End Select

                End If

            End If

        Next

    End Sub

End Class
