' Fills a combo box with scan-delay choices taken from a "low-high" range in seconds, as seconds,
' then minutes, then hours, and selects the entry that matches the current delay. The other shared
' routines only read grids on frm_Data. One looks for a MAC already present in the node grid. One
' joins the cells of matching event rows into a comma-separated string. One writes the login name
' and the encrypted password from the first user-config row to finger.xml.
Imports System.Xml

Partial Public Class osm_general1

    ''' <summary>
    ''' The range must contain a "-" with a number on each side, because delay_range(1) is read
    ''' unguarded. scan_delay is compared as a whole number of seconds. Example "5-3600": 5 to 55
    ''' Seconds (11 items), then one Minute and 2 to 59 Minutes, then one Hour.
    ''' </summary>
    Public Shared Sub load_scan_delay_ddl(scan_delay As String, scan_delay_range As String, ByRef ddl As ComboBox)

        Dim ddl_div_number As Integer
        Dim ddl_number As Integer
        Dim ddl_number_end As Integer
        Dim ddl_item_text As String
        Dim delay_range(2) As String

        ' Clearing first lets the routine be called again without doubling the list.
        ddl.Items.Clear()

        'load the drop down in steps of 5 seconds up to 55 seconds

        delay_range = scan_delay_range.Split(New [Char]() {"-"c})

        If delay_range(0) > -1 Then
            ' The count starts from the low bound and steps by 5, so a low bound of 3 gives 3, 8,
            ' …, 53.
            ddl_number = delay_range(0)

            ddl_number_end = delay_range(1)

            ' Seconds stop at 55 so that 60 and above are listed only as minutes.
            If Int(delay_range(1)) > 55 Then
                ddl_number_end = 55
            Else
                ddl_number_end = Int(delay_range(1))
            End If

            While (ddl_number <= ddl_number_end)

                ddl_item_text = ddl_number & " " & "Seconds"

                'add item to dropdown
                ddl.Items.Add(ddl_item_text)

                ' Only a delay that falls on this 5-second grid gets selected here.
                If scan_delay = ddl_number Then
                    ddl.Text = ddl_item_text
                End If

                ddl_number = ddl_number + 5

            End While
        End If

        delay_range = scan_delay_range.Split(New [Char]() {"-"c})

        ' The minute section starts at 2 because "one Minute" is added on its own first.
        If Int(delay_range(1)) > 59 Then
            ddl_div_number = 2

            ' 3540 is 59 × 60, so the minutes never reach an hour.
            If delay_range(1) > 3540 Then   'only allow 59 minutes
                ddl_number_end = 59
            Else
                ' Int drops the part of a minute left over, so a top of 90 seconds (1.5) gives 1
                ' and a top of 150 (2.5) gives 2.
                ddl_number_end = Int(delay_range(1) / 60)
            End If

            'add another item for now much text for each mathematic value gets created automatically
            ddl_item_text = "one Minute"
            'add item to dropdown
            ddl.Items.Add("one Minute")
            If scan_delay = 60 Then
                ddl.Text = ddl_item_text
            End If

            ' A top of 150 gives an end of 2, so this adds one Minute and 2 Minutes.
            While (ddl_div_number <= ddl_number_end)

                ddl_item_text = ddl_div_number & " " & "Minutes"

                'add item to dropdown
                ddl.Items.Add(ddl_item_text)

                If scan_delay = ddl_div_number * 60 Then
                    ddl.Text = ddl_item_text
                End If

                ddl_div_number = ddl_div_number + 1
            End While

        End If

        delay_range = scan_delay_range.Split(New [Char]() {"-"c})
        ' The hour section appears only from 3600 up, and 86400 (24 × 3600) caps it at 24 Hours.
        If Int(delay_range(1)) > 3599 Then
            'create one hour

            ddl_div_number = 2

            If delay_range(1) > 86400 Then   'only allow for 24 hours
                ddl_number_end = 24
            Else
                ' A top of 7200 gives 2, so one Hour and 2 Hours are listed.
                ddl_number_end = Int(delay_range(1) / 3600)
            End If

            'add another item for now much text for each mathematic value gets created automatically
            ddl_item_text = "one Hour"
            'add item to dropdown
            ddl.Items.Add("one Hour")
            If scan_delay = 3600 Then
                ddl.Text = ddl_item_text
            End If

            While (ddl_div_number <= ddl_number_end)

                ddl_item_text = ddl_div_number & " " & "Hours"

                'add item to dropdown
                ddl.Items.Add(ddl_item_text)

                If scan_delay = ddl_div_number * 3600 Then
                    ddl.Text = ddl_item_text
                End If

                ddl_div_number = ddl_div_number + 1

            End While

        End If

    End Sub

    ''' <summary>
    ''' Returns -1 on a match and 0 otherwise. An empty value returns 0 without scanning, and only
    ''' search_option "mac" runs any check.
    ''' </summary>
    Public Shared Function check_for_device_duplicate(value As String, search_option As String)

        Dim cell_value As String

        check_for_device_duplicate = 0

        If value <> "" Then
            For intRows As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
                ' Errors inside a row, such as a missing cell, are swallowed, so that row is
                ' skipped and the scan goes on.
                Try
                    'check nodes
                    If frm_Data.o_node_list(0, intRows).Value <> "" Then
                        If search_option = "mac" Then
                            ' The first check compares column 0 with the value, ignoring case.
                            cell_value = frm_Data.o_node_list(0, intRows).Value.ToString.ToUpper

                            If cell_value = value.ToUpper Then
                                check_for_device_duplicate = -1
                                Exit Function
                            End If
                        End If
                        If search_option = "mac" Then
                            ' The second check is limited to rows marked object/node. Their column
                            ' 12 must equal the value exactly, case included, and a row whose
                            ' column 36 is "ban" doesn't count.
                            If frm_Data.o_node_list(27, intRows).Value.ToLower = "object" And frm_Data.o_node_list(13, intRows).Value.ToLower = "node" Then
                                If frm_Data.o_node_list(12, intRows).Value = value Then
                                    If frm_Data.o_node_list(36, intRows).Value <> "ban" Then
                                        check_for_device_duplicate = -1
                                        Exit Function
                                    End If
                                End If

                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next

        End If

    End Function

    ''' <summary>
    ''' Only rec_type "EVENT" is handled. Section "EVENT" matches on column 16 and "DEVICE" on
    ''' column 26. Each matching row adds columns 0 to 53, each followed by a comma, so two matches
    ''' give 108 values back to back. No match gives "".
    ''' </summary>
    Public Shared Function get_record_data(ref_id As String, rec_type As String, section As String)

        get_record_data = ""
        Select Case rec_type.ToUpper
            Case "EVENT"
                For intRows As Integer = 0 To frm_Data.o_event_list.Rows.Count - 1
                    If frm_Data.o_event_list(0, intRows).Value <> "" Then
                        Select Case section.ToUpper
                            Case "EVENT"
                                If frm_Data.o_event_list(16, intRows).Value = ref_id Then 'field_16 has the event ID number
                                    ' The bound 53 assumes the event grid has at least 54 columns.
                                    For i As Integer = 0 To 53
                                        get_record_data = get_record_data & frm_Data.o_event_list(i, intRows).Value & ","
                                    Next i
                                End If
                            Case "DEVICE"
                                If frm_Data.o_event_list(26, intRows).Value = ref_id Then 'field_26 has the device MAC address
                                    For i As Integer = 0 To 53
                                        get_record_data = get_record_data & frm_Data.o_event_list(i, intRows).Value & ","
                                    Next i
                                End If

                        End Select

                    End If
                Next

        End Select

    End Function

    Public Shared Sub save_finger_xml(pth As String)

        Dim file_name As String = "finger.xml"

        If osm_public_variables.LOG_LEVEL = "DEBUG" Then
            log("", "STARTSAVE SETTINGS TO ")
        End If

        Dim writer As XmlTextWriter = Nothing
        Try
            ' A Nothing encoding makes XmlTextWriter write UTF-8. An existing finger.xml at this
            ' path is overwritten.
            writer = New XmlTextWriter(pth & "\" & file_name, Nothing)
            writer.Indentation = 2
            writer.Formatting = Formatting.Indented

            writer.WriteStartDocument()
            ' The root carries the version attribute and holds a single general_settings element.
            writer.WriteStartElement("OpenRentevex-Finger")

            writer.WriteStartAttribute("version")

            writer.WriteString(osm_public_variables.XML_VERSION)
            writer.WriteEndAttribute()

            writer.WriteStartElement("general_settings")
            ' Row 0 of o_user_config supplies the name from column 0 and the password from column
            ' 1.
            writer.WriteElementString("osm_login_username", frm_Data.o_user_config(0, 0).Value)
            ' Only the password is encrypted, using the phrase, salt, hash, iteration count,
            ' vector and key size held in encryption_variables.
            writer.WriteElementString("osm_login_password", RijndaelSimple.Encrypt(frm_Data.o_user_config(1, 0).Value, encryption_variables.passPhrase, encryption_variables.saltValue, encryption_variables.hashAlgorithm, encryption_variables.passwordIterations, encryption_variables.initVector, encryption_variables.keySize)) 'setting
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
        Catch xcp As Exception
            ' A failed write still closes the file, so it is not left open.
            If writer IsNot Nothing Then writer.Close()
            ' Only a fixed message is logged, followed by a half-second pause.
            log("", "ERROR creating XML:")
            System.Threading.Thread.Sleep(500)
        End Try

    End Sub
End Class
