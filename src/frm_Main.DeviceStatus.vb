' Refreshes the selected device's status on the main form, but only when the license check gives
' -1. A stored expiry date of today or later passes; otherwise the license is checked through
' validate_license_key_website. With a passing license, yolink_get_device_status is called for the
' device's readings, and the status is picked from those readings by the model and class chosen on
' the form. It is then wrapped in the prefix and postfix of the matching node command from
' frm_Data, and its raw value is swapped for a display label from the "~"-separated status
' options. When STATUS_SW is set, the label is also saved to a status file; a failing license
' shows only a critical message box.
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Text
Imports Newtonsoft.Json
Imports ApiClient
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works through shared state: LICENSE_EXPIRATION_DATE, LICENSE_STATUS, STATUS_SW and the
    ''' status file settings, the o_ text boxes on this form and frm_Data.o_node_commands. The
    ''' result ends up in o_device_status.Text and, when STATUS_SW is set, in the status file.
    ''' </summary>
    Private Sub RefreshLicenseAndDeviceStatus()
        Dim LICENSE_EXPIRATION_DATE_NEW As Date

        ' An empty expiry date skips the local date check and always goes to the website
        ' validation.
        If LICENSE_EXPIRATION_DATE <> "" Then
            ' CDate throws if the stored text is not a date. Formatting to a short date and
            ' assigning the string back to a Date drops the time of day, so the expiry is compared
            ' as midnight of that day.
            LICENSE_EXPIRATION_DATE_NEW = FormatDateTime(CDate(LICENSE_EXPIRATION_DATE), DateFormat.ShortDate)
            Dim diff_in_days As Integer


            diff_in_days = DateDiff(DateInterval.Day, Now(), LICENSE_EXPIRATION_DATE_NEW)

            ' DateDiff by day counts calendar-day boundaries, so an expiry of today still passes.
            ' For example, at 15:00 on the 10th an expiry of the 10th gives 0 and passes, while an
            ' expiry of the 9th gives -1 and falls through to the website check.
            If DateDiff(DateInterval.Day, Now(), LICENSE_EXPIRATION_DATE_NEW) >= 0 Then
                ' -1 is the only value the rest of the method accepts as a passing license.
                LICENSE_STATUS = -1
            Else
                ' The machine name is upper-cased before it is sent, so the check does not depend
                ' on how the host name is cased.
                LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, System.Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
            End If

        Else
            LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, System.Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
        End If

        ' Both arrays are replaced by the results of Split further down, so their declared size of
        ' ten does not cap the number of options.
        Dim optionsArray(9) As String
        Dim fullStringArray(9) As String

        Dim operand_list As String
        Dim option_list As String
        Dim status_options As String

        ' The status and result_ variables start as Nothing and are read after
        ' yolink_get_device_status. If no model case below matches, status stays Nothing.
        Dim serial_number As String
        Dim result_1 As String
        Dim result_2 As String
        Dim result_3 As String
        Dim result_4 As String
        Dim result_5 As String
        Dim result_6 As String
        Dim status As String

        Dim temp_status_file As String

        If LICENSE_STATUS = -1 Then
            serial_number = o_serial_number.Text

            ' Models match case-insensitively because both sides are upper-cased. The inner class
            ' tests upper-case only the form's text, so a class entry matches only if its table
            ' string is already upper case.
            Select Case o_mfg_model.Text.ToUpper
                Case StringTable.GetString(36201).ToUpper
                    ' In most model cases the call receives o_mfg_model_selected.Text as the
                    ' model, and the status it returns is kept unless a class case below replaces
                    ' it.
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36258)
                            status = status.ToUpper
                        Case StringTable.GetString(36277)
                            ' For this class the shown value is the fifth reading rather than the
                            ' returned status.
                            status = result_5
                        Case StringTable.GetString(36300)
                            ' For the class in table entry 36300, result_4 is mapped through five
                            ' fixed table pairs. A result_4 that matches none of them leaves the
                            ' returned status unchanged.
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36357).ToUpper
                    ' This model passes a fixed model string from the table instead of the
                    ' selected model, and always shows the third reading upper-cased, whatever the
                    ' class.
                    yolink_get_device_status(serial_number, StringTable.GetString(36388), result_1, result_2, result_3, result_4, result_5, result_6, status)
                    status = result_3.ToUpper

                Case StringTable.GetString(36395).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36442)
                            ' Assigning status to itself keeps the value returned by the call for
                            ' this class.
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36451).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36502)
                            status = status
                        Case StringTable.GetString(36277)
                            status = result_5
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36511).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(31162)
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36546).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(31091)
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36599).ToUpper, StringTable.GetString(36650).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36703)
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(36716).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36777)
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(34997).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    ' As in the earlier model, the status becomes the upper-cased third reading,
                    ' but here the selected model is passed to the call.
                    status = result_3.ToUpper

                Case StringTable.GetString(35044).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(30943)
                            status = status
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select

                Case StringTable.GetString(35079).ToUpper
                    ' This model has no class mapping, so the status is whatever the call
                    ' returned.
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)

                Case StringTable.GetString(36794).ToUpper
                    yolink_get_device_status(serial_number, o_mfg_model_selected.Text, result_1, result_2, result_3, result_4, result_5, result_6, status)
                    Select Case o_class.Text.ToUpper
                        Case StringTable.GetString(36277)
                            status = result_5
                        Case StringTable.GetString(36841)
                            ' This model is the only one that can show the sixth reading, for the
                            ' class in table entry 36841.
                            status = result_6
                        Case StringTable.GetString(36300)
                            Select Case result_4
                                Case StringTable.GetString(36315)
                                    status = StringTable.GetString(36330)
                                Case StringTable.GetString(36318)
                                    status = StringTable.GetString(36335)
                                Case StringTable.GetString(36321)
                                    status = StringTable.GetString(36340)
                                Case StringTable.GetString(36324)
                                    status = StringTable.GetString(36345)
                                Case StringTable.GetString(36327)
                                    status = StringTable.GetString(36350)
                            End Select
                    End Select
            End Select

            ' A Nothing string compares equal to "" in VB. So an unmatched model or an empty
            ' reading both show the table's fallback text.
            If status = "" Then
                status = StringTable.GetString(36858)
            End If

            ' The table is indexed column first, then row. Each row whose first column is filled
            ' and whose columns 2 to 4 equal the form's make, model and class rewrites the status
            ' box, so when several rows match, the last one wins. With no match the box keeps its
            ' previous text and this status is not shown.
            For cmd = 0 To frm_Data.o_node_commands.Rows.Count - 1
                If frm_Data.o_node_commands(0, cmd).Value <> "" Then
                    If frm_Data.o_node_commands(2, cmd).Value = o_mfg_make.Text Then
                        If frm_Data.o_node_commands(3, cmd).Value = o_mfg_model.Text Then
                            If frm_Data.o_node_commands(4, cmd).Value = o_class.Text Then
                                Dim prefix As String
                                Dim postfix As String

                                ' The prefix and postfix are looked up by make, model and the
                                ' row's class, which equals o_class.Text at this point.
                                get_node_command_prefix_postfix_strings(o_mfg_make.Text, o_mfg_model.Text, frm_Data.o_node_commands(4, cmd).Value, prefix, postfix)

                                o_device_status.Text = prefix & status & postfix
                            End If
                        End If
                    End If
                End If
            Next

            ' status_options is a "~"-separated list of "label|value" entries. For example,
            ' "Open|OPN~Closed|CLS" with the box showing "opn" turns the box into "Open", because
            ' the match ignores case.
            Call get_operand_and_commands(o_mfg_make.Text, o_mfg_model.Text, o_class.Text, operand_list, option_list, status_options)
            optionsArray = status_options.Split("~")

            ' The first matching entry replaces the label, so a later entry is never compared
            ' against the new label.
            For i = 0 To optionsArray.Length - 1

                fullStringArray = optionsArray(i).Split("|")


                ' An entry without a "|", as in an empty status_options, has no value and is
                ' skipped.
                If fullStringArray.Length > 1 AndAlso fullStringArray(1) <> "" And o_device_status.Text <> "" Then
                    ' The value is compared with the whole box text, prefix and postfix included,
                    ' so an entry only matches when its value contains those too or they are
                    ' empty.
                    If fullStringArray(1).ToUpper = o_device_status.Text.ToUpper Then
                        o_device_status.Text = fullStringArray(0)
                        Exit For
                    End If
                End If
            Next

            ' The status is saved only when STATUS_SW is set. The lookup below runs against the
            ' box text, which the loop above may already have turned into a label.
            If STATUS_SW = True Then
                temp_status_file = o_device_status.Text

                ' The options are read again and the same lookup is repeated. temp_status_file
                ' therefore differs from the box text only when that text, already a label, is
                ' itself the value of some entry; otherwise the box text is saved as it is.
                Call get_operand_and_commands(o_mfg_make.Text, o_mfg_model.Text, o_class.Text, operand_list, option_list, status_options)
                optionsArray = status_options.Split("~")

                For i = 0 To optionsArray.Length - 1

                    fullStringArray = optionsArray(i).Split("|")

                    If fullStringArray.Length > 1 AndAlso fullStringArray(1) <> "" And o_device_status.Text <> "" Then
                        If fullStringArray(1).ToUpper = o_device_status.Text.ToUpper Then
                            temp_status_file = fullStringArray(0)
                            Exit For
                        End If
                    End If
                Next
                save_generic_file(temp_status_file, STATUS_FILE_NAME, APPLICATION_XML_FILE_PATH, "")
                Return
            End If
        Else
            ' Any LICENSE_STATUS other than -1 ends here with a modal critical message box,
            ' leaving the status box and the status file as they were.
            MsgBox(StringTable.GetString(36873), MsgBoxStyle.Critical, StringTable.GetString(36920))
        End If

    End Sub

End Class
