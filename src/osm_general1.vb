' Static lookup helpers that answer questions about devices and nodes by scanning three grid
' tables on frm_Data: o_device_specification, o_node_commands and o_node_list. Each table is read
' as Item(column, row), with fixed column numbers giving each field. Spec and command rows are
' matched on manufacturer and model, and sometimes on a command class. Node-list rows are matched
' on the reference id in column 4. Results come back through the return value or ByRef parameters,
' which stay as the caller passed them when nothing matches; several loops call
' Application.DoEvents so the UI keeps processing messages during long scans.
Imports RestSharp
Imports System.Net.Sockets
Imports System.Net.NetworkInformation

Partial Public Class osm_general1

    ''' <summary>
    ''' Returns column 35 of the first spec row whose column 0 equals mfg and column 1 equals model,
    ''' skipping rows with an empty column 0; with no match the function ends without a Return and
    ''' yields Nothing.
    ''' </summary>
    Public Shared Function get_spec_system_device_type(mfg As String, model As String) As Object
        For i As Integer = 0 To frm_Data.o_device_specification.Rows.Count - 1
            If frm_Data.o_device_specification.Item(0, i).Value <> "" Then
                If frm_Data.o_device_specification.Item(0, i).Value = mfg Then
                    If frm_Data.o_device_specification.Item(1, i).Value = model Then
                        Return (frm_Data.o_device_specification.Item(35, i).Value.ToString)
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Turns scan_delay into seconds and then lets a matching command row replace both values; e.g.
    ''' "2 min" gives token "2" and 2*60 = "120". Any exception ends the work early but keeps what
    ''' was set so far.
    ''' </summary>
    Public Shared Sub get_scan_delay(mfg As String, model As String, device_class As String, ByRef scan_delay As String, ByRef scan_delay_range As String)
        Dim str_split(2) As String
        Try
            If scan_delay <> "" Then
                Dim delay_text As String = scan_delay.ToUpper
                ' Only the first space-separated token is kept as the number; the unit is found by
                ' searching the whole upper-cased text.
                str_split = scan_delay.Split(" "c)
                scan_delay = str_split(0)
                If delay_text.IndexOf("SEC") > -1 Then
                    ' Int truncates, so "1.5 hour" becomes 1*3600 = 3600.
                    scan_delay = Int(str_split(0))
                End If
                If delay_text.IndexOf("MIN") > -1 Then
                    scan_delay = Int(str_split(0)) * 60
                End If
                If delay_text.IndexOf("HOUR") > -1 Then
                    scan_delay = Int(str_split(0)) * 3600
                End If
            End If
            ' Rows must match mfg in column 2 and model in column 3. With a device_class, the row
            ' whose column 4 equals it wins; without one, the row marked GET_ALL in column 18
            ' wins. Columns 16 and 17 then override the parsed delay, and the loop stops at the
            ' first such row.
            For i As Integer = 0 To frm_Data.o_node_commands.Rows.Count - 1
                If frm_Data.o_node_commands.Item(0, i).Value <> "" Then
                    If frm_Data.o_node_commands.Item(2, i).Value = mfg Then
                        If frm_Data.o_node_commands.Item(3, i).Value = model Then
                            Dim new_command As String = frm_Data.o_node_commands.Item(4, i).Value & "-" & frm_Data.o_node_commands.Item(18, i).Value
                            If device_class <> "" Then
                                If frm_Data.o_node_commands.Item(4, i).Value = device_class Then
                                    scan_delay = frm_Data.o_node_commands.Item(16, i).Value.ToString
                                    scan_delay_range = frm_Data.o_node_commands.Item(17, i).Value.ToString
                                    Exit For
                                End If
                            Else
                                If frm_Data.o_node_commands.Item(18, i).Value = "GET_ALL" Then
                                    scan_delay = frm_Data.o_node_commands.Item(16, i).Value.ToString
                                    scan_delay_range = frm_Data.o_node_commands.Item(17, i).Value.ToString
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        ' Defaults of 5400 and 2000 apply only when a value is still empty: no input and no
        ' matching row, or an error before anything was set.
        If scan_delay = "" Then scan_delay = "5400"
        If scan_delay_range = "" Then scan_delay_range = "2000"
    End Sub
    ''' <summary>
    ''' Finds the first non-empty row whose column 4 equals the reference id and sets node_name from
    ''' its column 1. If no row matches, both ByRef values are left untouched.
    ''' </summary>
    Public Shared Sub get_device_and_node_names(node_reference_id As Object, ByRef device_name As Object, ByRef node_name As Object)
        For i As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
            If frm_Data.o_node_list.Item(0, i).Value <> "" Then
                If frm_Data.o_node_list.Item(4, i).Value = node_reference_id Then
                    node_name = frm_Data.o_node_list.Item(1, i).Value
                    For j As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
                        If frm_Data.o_node_list.Item(0, j).Value <> "" Then
                            ' The matched row itself passes this check, so device_name becomes
                            ' column 0 of the matched row once the inner scan reaches a row that
                            ' shares its column 12 value.
                            If frm_Data.o_node_list.Item(12, i).Value = frm_Data.o_node_list.Item(12, j).Value Then
                                device_name = frm_Data.o_node_list.Item(0, i).Value
                                Exit Sub
                            End If
                        End If
                    Next
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies columns 47 and 48 of the first node row with this reference id. When nothing matches,
    ''' mfg and model are left unchanged.
    ''' </summary>
    Public Shared Sub get_device_mfg_model(reference_id As Object, ByRef mfg As Object, ByRef model As Object)
        For i As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
            If frm_Data.o_node_list.Item(0, i).Value <> "" Then
                If frm_Data.o_node_list.Item(4, i).Value = reference_id Then
                    mfg = frm_Data.o_node_list.Item(47, i).Value
                    model = frm_Data.o_node_list.Item(48, i).Value
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' There is no Exit here and no empty-row skip, so every row is scanned and the last matching
    ''' row sets cat, subcat and type. These come from columns 30, 31 and 35.
    ''' </summary>
    Public Shared Sub get_spec_cat_subcat_type(mfg As String, model As String, ByRef cat As String, ByRef subcat As String, ByRef [type] As String)
        For i As Integer = 0 To frm_Data.o_device_specification.Rows.Count - 1
            Application.DoEvents()
            If frm_Data.o_device_specification.Item(0, i).Value = mfg Then
                If frm_Data.o_device_specification.Item(1, i).Value = model Then
                    cat = frm_Data.o_device_specification.Item(30, i).Value
                    subcat = frm_Data.o_device_specification.Item(31, i).Value
                    [type] = frm_Data.o_device_specification.Item(35, i).Value
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Compares mfg and model case-insensitively and does not stop at the first hit, so the last
    ''' matching row's column 4 wins. It returns Nothing when no row matches and "" when the scan
    ''' throws, so callers can tell those cases apart.
    ''' </summary>
    Public Shared Function get_node_command_class(mfg As String, model As String) As Object
        Dim command_class As String = Nothing
        Try
            For i As Integer = 0 To frm_Data.o_node_commands.Rows.Count - 1
                If frm_Data.o_node_commands.Item(0, i).Value = "" Then Continue For
                Application.DoEvents()
                Dim node_command As String = frm_Data.o_node_commands.Item(0, i).Value & " / " & mfg
                If frm_Data.o_node_commands.Item(2, i).Value.ToString.ToUpper = mfg.ToUpper Then
                    If frm_Data.o_node_commands.Item(3, i).Value.ToString.ToUpper = model.ToUpper Then
                        command_class = frm_Data.o_node_commands.Item(4, i).Value
                    End If
                End If
            Next
        Catch ex As Exception
            command_class = ""
        End Try
        Return command_class
    End Function
    ''' <summary>
    ''' Works like get_node_command_class but also requires column 4 to equal cc case-insensitively.
    ''' It returns column 5 of the last match, Nothing when none match, and "" on an error.
    ''' </summary>
    Public Shared Function get_device_mode(mfg As String, model As String, cc As String) As Object
        Dim device_mode As String = Nothing
        Try
            For i As Integer = 0 To frm_Data.o_node_commands.Rows.Count - 1
                If frm_Data.o_node_commands.Item(0, i).Value = "" Then Continue For
                Application.DoEvents()
                Dim node_command As String = frm_Data.o_node_commands.Item(0, i).Value & " / " & mfg
                If frm_Data.o_node_commands.Item(2, i).Value.ToString.ToUpper = mfg.ToUpper Then
                    If frm_Data.o_node_commands.Item(3, i).Value.ToString.ToUpper = model.ToUpper Then
                        If frm_Data.o_node_commands.Item(4, i).Value.ToString.ToUpper = cc.ToUpper Then
                            device_mode = frm_Data.o_node_commands.Item(5, i).Value
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            device_mode = ""
        End Try
        Return device_mode
    End Function
    ''' <summary>
    ''' Takes columns 14 and 15 from the first row matching mfg, model and cc case-insensitively. If
    ''' the scan throws, the sub returns quietly and the ByRef strings keep whatever they held at
    ''' that point.
    ''' </summary>
    Public Shared Sub get_node_command_prefix_postfix_strings(mfg As String, model As String, cc As String, ByRef prefix_string As String, ByRef postfix_string As String)
        Try
            For i As Integer = 0 To frm_Data.o_node_commands.Rows.Count - 1
                If frm_Data.o_node_commands.Item(0, i).Value = "" Then Continue For
                Application.DoEvents()
                Dim node_command As String = frm_Data.o_node_commands.Item(0, i).Value & " / " & mfg
                If frm_Data.o_node_commands.Item(2, i).Value.ToString.ToUpper = mfg.ToUpper Then
                    If frm_Data.o_node_commands.Item(3, i).Value.ToString.ToUpper = model.ToUpper Then
                        If frm_Data.o_node_commands.Item(4, i).Value.ToString.ToUpper = cc.ToUpper Then
                            prefix_string = frm_Data.o_node_commands.Item(14, i).Value
                            postfix_string = frm_Data.o_node_commands.Item(15, i).Value
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reads columns 17 and 18 of the first non-empty node row whose column 4 equals reference_id.
    ''' </summary>
    Public Shared Sub get_node_list_prefix_postfix_strings(reference_id As String, ByRef prefix_string As String, ByRef postfix_string As String)
        For i As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
            If frm_Data.o_node_list.Item(0, i).Value <> "" Then
                If frm_Data.o_node_list.Item(4, i).Value = reference_id Then
                    prefix_string = frm_Data.o_node_list.Item(17, i).Value
                    postfix_string = frm_Data.o_node_list.Item(18, i).Value
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Category comes from column 27 and subcategory from column 13 of the first matching node row.
    ''' </summary>
    Public Shared Sub get_device_cat_subcat(reference_id As String, ByRef cat As String, ByRef subcat As String)
        For i As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1
            If frm_Data.o_node_list.Item(0, i).Value <> "" Then
                If frm_Data.o_node_list.Item(4, i).Value = reference_id Then
                    cat = frm_Data.o_node_list.Item(27, i).Value
                    subcat = frm_Data.o_node_list.Item(13, i).Value
                    Exit Sub
                End If
            End If
        Next
    End Sub
    Public Shared Function get_snapshot_filename(reference_id As String) As Object
        Dim url(99) As String
        Dim dd As String
        Try
            Dim test As String() = reference_id.Split("~"c)
            Dim ip_address As String = test(0)
            Dim frame_grabber_url As String = test(1)
            For i As Integer = 0 To frm_Data.o_node_list.RowCount - 1
                If frm_Data.o_node_list.Item(4, i).Value = reference_id Then
                    ' The folder path is the app's XML path plus "\SNAPS\" plus the SubStringEx
                    ' result taken from the row's column 0.
                    dd = (osm_public_variables.APPLICATION_XML_FILE_PATH & "\SNAPS\") & frm_Data.o_node_list.Item(0, i).Value.SubStringEx("[", " ")
                    Try
                        ' The loop ends after the first matching row whether MkDir succeeds or
                        ' throws, for example because the folder already exists.
                        MkDir(dd)
                        Exit For
                    Catch ex As Exception
                        Exit For
                    End Try
                End If
            Next
            ' The snapshot lookup is delegated to get_last_camera_snapshot, and its result is
            ' converted to a String.
            Return CStr(get_last_camera_snapshot(dd))
        Catch ex As Exception
            Exit Function
        End Try
    End Function
End Class
