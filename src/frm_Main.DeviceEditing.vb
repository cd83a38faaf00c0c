' Lets the user pick a stored device, edit its make, model, class and serial, save it into the
' frm_Data node grid, and test the built command after a license check. Picking a device name
' copies its grid row into the edit controls and keeps the original name in
' o_device_name_selected. add_node_list_record uses that name to find the row to overwrite, so a
' rename updates the row instead of adding a second one. Changing the class looks up NODE_MODE in
' the node-commands grid, and editing the serial clears the fields that depend on it, in both
' cases only while CLI_SW is 0. b_save_device turns button_background_updated after an edit and
' goes back to button_background_normal once the device is saved or loaded.
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub TestCommandClick(sender As Object, e As EventArgs) Handles b_test_command.Click
        Dim l_license_expiration_date As Date
        Dim l_license_days As Integer
        Dim l_selected_command As String

        Cursor = Cursors.WaitCursor

        ' An empty command line stops here with a message and no license check, and the cursor is
        ' still reset at the end.
        If o_command_line.Text = "" Then
            MsgBox("Command Line is blank", vbCritical + vbOKOnly, "Define Command")
        Else
            ' While the stored expiration date has not passed, the license counts as valid (-1)
            ' without going online. Once it has passed, or if no date is stored,
            ' validate_license_key_website decides instead.
            If LICENSE_EXPIRATION_DATE <> "" Then
                l_license_expiration_date = FormatDateTime(LICENSE_EXPIRATION_DATE, DateFormat.ShortDate)
                l_license_days = DateDiff(DateInterval.Day, Now, l_license_expiration_date)
                ' DateDiff counts day boundaries from now to the expiration date, so the last day
                ' itself still gives 0 and passes.
                If DateDiff(DateInterval.Day, Now, l_license_expiration_date) >= 0 Then
                    LICENSE_STATUS = -1
                Else
                    ' The check receives the account id, the key, the upper-cased machine name,
                    ' the MAC text, the product id and the running assembly version. Only a result
                    ' of -1 lets the command run.
                    LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, System.Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
                End If
            Else
                LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, System.Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
            End If


            If LICENSE_STATUS = -1 Then
                l_selected_command = GetSelectedCommand()
                o_device_status.Text = ""
                STATUS_SW = -1
                ' The status file name is built as "-device-class.XML" and then the known
                ' extensions are cut out of it. For example, device "Porch" with class
                ' "SWITCH.JSON" gives "-Porch-SWITCH.JSON.XML", then "-Porch-SWITCH.XML", then
                ' "-PORCH-SWITCH.XML".
                STATUS_FILE_NAME = "-" & o_device_name.Text & "-" & o_class.Text & ".XML"
                ' String.Replace matches case exactly and these calls run before ToUpper, so only
                ' extensions written in exactly this case are removed. ".STATUS" is handled before
                ' ".ST" so that the longer one is removed whole.
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".JSON", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".STATUS", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".SC", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".dc", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".JCS", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".ST", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".DTS", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".TXT", "")
                STATUS_FILE_NAME = STATUS_FILE_NAME.ToUpper

                ' A blank selection skips ExecuteCommand, but the status refresh and the closing
                ' message still run.
                If l_selected_command <> "" Then
                    ExecuteCommand()
                End If


                RefreshLicenseAndDeviceStatus()


                MsgBox("Check command process", MsgBoxStyle.Information, "Define Command")
            Else
                MsgBox("Invalid License Key", MsgBoxStyle.Critical, "Invalid License Key")
            End If
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs whenever the class selection changes, including when LoadSelectedDevice sets the class
    ''' text.
    ''' </summary>
    Private Sub UpdateCommandSelection(sender As Object, e As EventArgs) Handles o_class.SelectedIndexChanged
        Dim i As Integer

        ' The dependent fields are cleared and the save button marked as changed only while CLI_SW
        ' is 0. With any other value they are left as they are.
        If CLI_SW = 0 Then
            o_command.Text = ""
            o_command.Items.Clear()

            o_command_line.Text = ""
            o_device_status.Text = ""
            b_save_device.BackColor = button_background_updated
        End If

        ' The first non-blank row whose make (column 2), model (column 3) and class (column 4) all
        ' match supplies NODE_MODE from column 5. If no row matches, NODE_MODE keeps whatever
        ' value it had before.
        For i = 0 To frm_Data.o_node_commands.Rows.Count - 1
            If frm_Data.o_node_commands(0, i).Value <> "" Then
                If frm_Data.o_node_commands(2, i).Value = o_mfg_make.Text Then
                    If frm_Data.o_node_commands(3, i).Value = o_mfg_model.Text Then
                        If frm_Data.o_node_commands(4, i).Value = o_class.Text Then
                            NODE_MODE = frm_Data.o_node_commands(5, i).Value
                            Exit For
                        End If
                    End If
                End If
            End If
        Next


        ' Only "SWITCH" and "SENSOR" change the command list. With any other mode, o_command keeps
        ' its current enabled state and items.
        Select Case NODE_MODE
            Case "SWITCH"
                o_command.Enabled = False
                b_get_status.Enabled = True
            Case "SENSOR"
                LoadDeviceCommands()
                o_command.Enabled = True
        End Select

        BuildCommandLine()
        b_copy_command.Enabled = True
        b_test_command.Enabled = True
        b_get_status.Enabled = True

    End Sub
    ''' <summary>
    ''' After loading, the form matches the stored row, so the save button goes back to its normal
    ''' colour.
    ''' </summary>
    Private Sub OnDeviceNameSelected(sender As Object, e As EventArgs) Handles o_device_name.SelectedIndexChanged
        LoadSelectedDevice()
        BuildCommandLine()
        b_copy_command.Enabled = True
        b_test_command.Enabled = True
        b_get_status.Enabled = True
        b_save_device.BackColor = button_background_normal
    End Sub

    ''' <summary>
    ''' Copies the first grid row whose name (column 0) equals the chosen device into the edit
    ''' controls. If no row matches, the controls and o_device_name_selected keep their earlier
    ''' values.
    ''' </summary>
    Private Sub LoadSelectedDevice()
        Dim i As Integer
        For i = 0 To frm_Data.o_node_list.Rows.Count - 1
            If frm_Data.o_node_list(0, i).Value <> "" Then

                If frm_Data.o_node_list(0, i).Value = o_device_name.Text Then
                    ' Keeps the name as it was when loaded. add_node_list_record matches on this
                    ' value to find the row, even after the name box has been edited.
                    o_device_name_selected.Text = o_device_name.Text
                    ' Make and model come from columns 47 and 48, the same positions
                    ' add_node_list_record writes them to.
                    o_mfg_make.Text = frm_Data.o_node_list(47, i).Value
                    o_mfg_model.Text = frm_Data.o_node_list(48, i).Value
                    ' The serial goes in before the class, because a serial change clears the
                    ' class.
                    o_serial_number.Text = frm_Data.o_node_list(5, i).Value
                    o_class.Text = frm_Data.o_node_list(3, i).Value
                    Exit For
                End If
            End If
        Next
        BuildCommandLine()
    End Sub
    ''' <summary>
    ''' Clears the command and status fields and enables the three command buttons. Unlike the class
    ''' and serial handlers, it does not check CLI_SW and leaves the save button colour alone.
    ''' </summary>
    Private Sub ClearCommandFields()
        o_command.Text = ""
        o_command.Items.Clear()


        o_command_line.Text = ""
        o_device_status.Text = ""
        b_copy_command.Enabled = True
        b_test_command.Enabled = True
        b_get_status.Enabled = True

        BuildCommandLine()
    End Sub
    ''' <summary>
    ''' Clearing the class here is why LoadSelectedDevice sets the serial first. The command items
    ''' list is not cleared on this path.
    ''' </summary>
    Private Sub OnSerialNumberChanged(sender As Object, e As EventArgs) Handles o_serial_number.TextChanged
        If (CLI_SW = 0) Then
            o_class.Text = ""
            o_command.Text = ""

            o_command_line.Text = ""
            o_device_status.Text = ""
            b_save_device.BackColor = button_background_updated
        End If
    End Sub
    Private Sub SaveDeviceClick(sender As Object, e As EventArgs) Handles b_save_device.Click
        ' All three of class, name and serial must be non-empty, otherwise nothing is written and
        ' a warning is shown.
        If o_class.Text <> "" And o_device_name.Text <> "" And o_serial_number.Text <> "" Then

            ' Only name (position 0), class (3), serial (5), both dates (14 and 15, set to Now),
            ' make (47) and model (48) carry data. Every other column is passed blank. For an
            ' existing row, only the form's name, make, model, class and serial are written back.
            add_node_list_record(o_device_name.Text,
                                 "",
                                 "",
                                 o_class.Text,
                                 "",
                                 o_serial_number.Text,
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 Now,
                                 Now,
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 o_mfg_make.Text,
                                 o_mfg_model.Text,
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "",
                                 "")
            ' save_device_xml is called only after the grid has been updated.
            save_device_xml()
            ' The save button goes back to normal only on this path. A failed validation leaves it
            ' showing as changed.
            b_save_device.BackColor = button_background_normal

        Else
            MsgBox("Select a device before saving.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Save Device")
        End If

    End Sub

    ''' <summary>
    ''' Shared, so the form controls are reached through the default frm_Main instance. On an update
    ''' the parameters are ignored and the row is written from those controls; the parameters are
    ''' used only to build a new row.
    ''' </summary>
    Shared Sub add_node_list_record(device_name,
                             node_name,
                             node_location,
                             command_class,
                             node_reference_id,
                             node_id,
                             node_type_string,
                             node_status_value,
                             node_status_text,
                             device_is_hidden,
                             placeholder1,
                             placeholder2,
                             node_relationship,
                             node_system_subcategory,
                             last_change_date,
                             last_scan_date,
                             previous_status_value,
                             prefix_string,
                             postfix_string,
                             device_mfg_name,
                             device_mfg_id,
                             device_mfg_product_type,
                             device_mfg_product_id,
                             node_customer_category,
                             node_allow_remote_control,
                             device_image_filename,
                             category_image_filename,
                             node_system_category,
                             userid,
                             password,
                             zwave_interview_status,
                             dashboard_value_display,
                             web_url,
                             placeholder3,
                             node_active_alert,
                             index_string,
                             cloud_update_flag,
                             offline_flag,
                             send_alert,
                             pending_command,
                             default_value,
                             command_set_parameter_1,
                             command_set_parameter_2,
                             command_set_parameter_3,
                             command_set_parameter_4,
                             command_set_parameter_5,
                             access_token,
                             mfg_make,
                             mfg_model,
                             unique_id,
                             category_enabled,
                             device_enabled,
                             motion_sensitivity,
                             instance_id,
                             scan_delay,
                             pre_search_value,
                             post_search_value,
                             number_value,
                             system_type,
                             record_status_data,
                             record_other_data)


        Dim i As Integer
        ' Stays at its default 0 unless an existing row is matched and updated, which sets it to
        ' -1 and skips the add.
        Dim l_add_new_record As Integer

        Try
            For i = 0 To frm_Data.o_node_list.Rows.Count - 1
                If frm_Data.o_node_list(0, i).Value <> "" Then
                    ' A single-case Select Case True, so it acts as an If on the name match.
                    Select Case True
                        ' Rows with a blank column 0 were skipped above, so an empty
                        ' o_device_name_selected never matches and a new record is added. For
                        ' example, with a selected name of "Porch" and a name box of "Front
                        ' Porch", the "Porch" row is renamed in place.
                        Case frm_Data.o_node_list(0, i).Value = frm_Main.o_device_name_selected.Text
                            l_add_new_record = -1
                            frm_Data.o_node_list(0, i).Value = frm_Main.o_device_name.Text
                            frm_Data.o_node_list(47, i).Value = frm_Main.o_mfg_make.Text
                            frm_Data.o_node_list(48, i).Value = frm_Main.o_mfg_model.Text
                            frm_Data.o_node_list(3, i).Value = frm_Main.o_class.Text
                            frm_Data.o_node_list(5, i).Value = frm_Main.o_serial_number.Text

                            ' Every combo item equal to the old name is replaced, so the drop-down
                            ' shows the new name without adding a second entry.
                            For j = 0 To frm_Main.o_device_name.Items.Count - 1
                                If frm_Main.o_device_name.Items(j) = frm_Main.o_device_name_selected.Text Then
                                    frm_Main.o_device_name.Items(j) = frm_Main.o_device_name.Text
                                End If
                            Next
                            Exit For
                    End Select
                End If
            Next

            ' A new record is added when no row matched. The new name is added to the device combo
            ' once.
            If l_add_new_record = 0 Then
                Dim l_record() As String

                ' Element order is column order: Rows.Add spreads this array across the cells, so
                ' positions must match the grid columns. Columns 10 and 11 are always written
                ' blank, and the value passed as placeholder3 is stored at position 33.
                l_record = New String() {device_name,
                             node_name,
                             node_location,
                             command_class,
                             node_reference_id,
                             node_id,
                             node_type_string,
                             node_status_value,
                             node_status_text,
                             device_is_hidden,
                             "",
                             "",
                             node_relationship,
                             node_system_subcategory,
                             last_change_date,
                             last_scan_date,
                             previous_status_value,
                             prefix_string,
                             postfix_string,
                             device_mfg_name,
                             device_mfg_id,
                             device_mfg_product_type,
                             device_mfg_product_id,
                             node_customer_category,
                             node_allow_remote_control,
                             device_image_filename,
                             category_image_filename,
                             node_system_category,
                             userid,
                             password,
                             zwave_interview_status,
                             dashboard_value_display,
                             web_url,
                             placeholder3,
                             node_active_alert,
                             index_string,
                             cloud_update_flag,
                             offline_flag,
                             send_alert,
                             pending_command,
                             default_value,
                             command_set_parameter_1,
                             command_set_parameter_2,
                             command_set_parameter_3,
                             command_set_parameter_4,
                             command_set_parameter_5,
                             access_token,
                             mfg_make,
                             mfg_model,
                             unique_id,
                             category_enabled,
                             device_enabled,
                             motion_sensitivity,
                             instance_id,
                             scan_delay,
                             pre_search_value,
                             post_search_value,
                             number_value,
                             system_type,
                             record_status_data,
                             record_other_data}


                frm_Data.o_node_list.Rows.Add(l_record)

                frm_Main.o_device_name.Items.Add(frm_Main.o_device_name.Text)


            End If


        Catch ex As Exception
            ' Any exception is logged and swallowed, and grid or combo changes made before it stay
            ' in place.
            log("", "Select Case Error " & ex.ToString)

        End Try

    End Sub

End Class
