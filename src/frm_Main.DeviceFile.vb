' Moves the device list between an XML file of encrypted fields and two in-memory views: the
' frm_Data.o_node_list grid and the o_device_name drop-down. read_device_xml rebuilds both views
' from the file. save_device_xml writes grid columns 0, 3, 5, 47 and 48 back, one DEVICE element
' per row, and skips rows with no name or with DELETED in column 36. The button and text handlers
' change the grid and drop-down first and then call save_device_xml, so the file only reflects a
' change after that call. o_device_name_selected is set by a save, controls the delete button, and
' names the row that a delete removes.
Imports System.Threading
Imports System.Xml
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "XML Directory & Device"
    ''' <summary>
    ''' Rebuilds the grid and drop-down from the device file by decrypting each DEVICE element into
    ''' a new grid row. A parse or decrypt error anywhere abandons that attempt, and the retry then
    ''' reloads the whole file.
    ''' </summary>
    Public Sub read_device_xml()
        Dim retry As Integer
        Dim device_name, serial_number, device_class, mfg_make, mfg_model As String
        Dim field_02, field_03, field_05, field_07, field_08, field_09, field_10 As String
        Dim field_13, field_14, field_15, field_16, field_17, field_18, field_19, field_20, field_21, field_22, field_23, field_24, field_25, field_26, field_27, field_28, field_29, field_30, field_31 As String
        Dim field_34, field_35, field_36, field_37, field_38, field_39, field_40, field_41, field_42, field_43, field_44, field_45, field_46, field_47 As String
        Dim field_50, field_51, field_52, field_53, field_54, field_55, field_56, field_57, field_58, field_59, field_60, field_61 As String
        Dim encrypted_string As String
        ' Both counters are declared outside the retry loop, so devices counted in a failed
        ' attempt stay in the totals logged at the end.
        Dim sum_devices_loaded As Integer = 0
        Dim bytes_processed As Integer = 0
        Dim node_finger As String = frm_Data.o_finger.Item(1, 0).Value
        ' Up to five load attempts, 500 ms apart. A pass that finishes without an exception leaves
        ' the loop through Exit For. Each attempt starts from an empty grid and drop-down.
        For retry = 1 To 5
            Try
                frm_Data.o_node_list.Rows.Clear()
                o_device_name.Items.Clear()
                Dim xmlDocument As New XmlDocument()
                ' Load throws if the file is missing or malformed, which sends control to the
                ' Catch and a retry.
                xmlDocument.Load(APPLICATION_XML_FILE_PATH & "\" & XML_DEVICES)
                ' Matches DEVICE elements at any depth, in document order, so drop-down order
                ' follows file order.
                Dim xmlNodeList As XmlNodeList = xmlDocument.GetElementsByTagName("DEVICE")
                'obtain basic device info
                Dim xmlNode As XmlNode
                For Each xmlNode In xmlNodeList
                    ' Lets the form handle pending messages between devices so the UI stays
                    ' responsive during a long load.
                    Application.DoEvents()
                    If xmlNode.NodeType <> XmlNodeType.XmlDeclaration Then
                        ' Reset for each device, so a DEVICE lacking one of the five elements gets
                        ' "" rather than the previous device's value.
                        device_name = ""
                        serial_number = ""
                        device_class = ""
                        mfg_make = ""
                        mfg_model = ""
                        ' Children are matched by name, so element order in the file does not
                        ' matter; if a name appears twice, the later element wins.
                        For child_nodes = 0 To xmlNode.ChildNodes.Count - 1
                            Application.DoEvents()
                            If xmlNode.ChildNodes.Item(child_nodes).Name = "A_device_name" Then ' AKA device name  provided by yolink
                                ' Decrypt uses the same shared key parameters that save_device_xml
                                ' passes to Encrypt; changing either side makes existing files
                                ' unreadable.
                                device_name = RijndaelSimple.Decrypt(xmlNode.ChildNodes.Item(child_nodes).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                            End If
                            If xmlNode.ChildNodes.Item(child_nodes).Name = "I_serial_number" Then 'class
                                device_class = RijndaelSimple.Decrypt(xmlNode.ChildNodes.Item(child_nodes).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                            End If
                            If xmlNode.ChildNodes.Item(child_nodes).Name = "D_class" Then
                                serial_number = RijndaelSimple.Decrypt(xmlNode.ChildNodes.Item(child_nodes).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                            End If
                            If xmlNode.ChildNodes.Item(child_nodes).Name = "G_command" Then
                                mfg_make = RijndaelSimple.Decrypt(xmlNode.ChildNodes.Item(child_nodes).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                            End If
                            If xmlNode.ChildNodes.Item(child_nodes).Name = "H_full_line_command" Then
                                mfg_model = RijndaelSimple.Decrypt(xmlNode.ChildNodes.Item(child_nodes).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                            End If
                        Next
                        ' The element names are the stored format, not what they hold:
                        ' save_device_xml writes the class (column 3) as I_serial_number, the
                        ' serial number (column 5) as D_class, the make (47) as G_command and the
                        ' model (48) as H_full_line_command.
                        osm_general1.add_node_list_record(device_name, field_02, field_03, device_class, field_05, serial_number, field_07, field_08, field_09, field_10, "", "", field_13, field_14, field_15, field_16, field_17, field_18, field_19, field_20, field_21, field_22, field_23, field_24, field_25, field_26, field_27, field_28, field_29, field_30, field_31, "", encrypted_string, field_34, field_35, field_36, field_37, field_38, field_39, field_40, field_41, field_42, field_43, field_44, field_45, field_46, field_47, mfg_make, mfg_model, field_50, field_51, field_52, field_53, field_54, field_55, field_56, field_57, field_58, field_59, field_60, field_61)
                        ' Only the device name goes into the drop-down, which is the text later
                        ' matched against grid column 0.
                        o_device_name.Items.Add(device_name)
                        sum_devices_loaded = sum_devices_loaded + 1
                        ' Counts characters of the element's markup, not encoded bytes; a DEVICE
                        ' written as 300 characters adds 300.
                        bytes_processed = bytes_processed + xmlNode.OuterXml.Length
                    End If
                Next xmlNode
                ' Reached only when every DEVICE was read without an exception.
                Exit For
            Catch ex As Exception
                ' After the fifth failure the method simply returns, keeping whatever rows that
                ' attempt added before the exception.
                log("", "failed device load attempt " & retry)
                ' Waits before the next attempt, for example while another writer still holds the
                ' file.
                Thread.Sleep(500)
            End Try
        Next retry
        ' On success, the count equals the number of DEVICE elements in the file.
        log("", "Devices Loaded: " & sum_devices_loaded)
        log("", "bytes processes: " & bytes_processed)

    End Sub

    ''' <summary>
    ''' Recreates the device file from the grid, so afterwards the file holds only the rows written
    ''' in this pass.
    ''' </summary>
    Sub save_device_xml()
        Try
            ' With no row at all, not even the grid's empty new row, the file is never opened.
            If frm_Data.o_node_list.Rows.Count < 1 Then GoTo up_02
            Try
                ' set writer
                Dim writer = New XmlTextWriter(APPLICATION_XML_FILE_PATH & "\" & XML_DEVICES, Nothing)
                ' set writter formatting
                writer.Indentation = 2
                ' Two-space indentation keeps one element per line, which has no effect on reading
                ' since the loader matches elements by name.
                writer.Formatting = Formatting.Indented


                ' Writes the XML declaration before the DEVICES root.
                writer.WriteStartDocument()
                writer.WriteStartElement("DEVICES")
                ' The loader never reads this version attribute.
                writer.WriteStartAttribute("version")
                writer.WriteString("01")
                writer.WriteEndAttribute()


                Try
                    ' Runs over every grid row by index, so rows are written in grid order.
                    For i As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1 ' 003
                        ' Rows without a name are skipped, so a blank or placeholder row never
                        ' becomes a DEVICE.
                        If frm_Data.o_node_list.Item(0, i).Value <> "" Then

                            ' A row marked DELETED in column 36 stays in the grid but is left out
                            ' of the file, so it is gone after the next load.
                            If frm_Data.o_node_list.Item(36, i).Value <> "DELETED" Then
                                Try
                                    ' All five child elements are written for every device, in
                                    ' this order.
                                    writer.WriteStartElement("DEVICE")

                                    ' Even an empty value is encrypted and written, so the element
                                    ' is always present on reload.
                                    If frm_Data.o_node_list.Item(47, i).Value = "" Then
                                        writer.WriteElementString("G_command",
                                                              RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    Else
                                        writer.WriteElementString("G_command",
                                                                  RijndaelSimple.Encrypt(frm_Data.o_node_list.Item(47, i).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    End If
                                    If frm_Data.o_node_list.Item(48, i).Value = "" Then
                                        writer.WriteElementString("H_full_line_command",
                                                              RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    Else
                                        writer.WriteElementString("H_full_line_command",
                                                              RijndaelSimple.Encrypt(frm_Data.o_node_list.Item(48, i).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    End If
                                    '-------------------------- - --
                                    If frm_Data.o_node_list.Item(0, i).Value = "" Then
                                        writer.WriteElementString("A_device_name",
                                       RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    Else
                                        writer.WriteElementString("A_device_name",  ' AKA device name  provided by yolink
                                       RijndaelSimple.Encrypt(frm_Data.o_node_list.Item(0, i).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    End If
                                    '-------------------------- - --
                                    If frm_Data.o_node_list.Item(3, i).Value = "" Then
                                        ' An empty class (column 3) is stored as ACQUIRE_IN_PROG, so
                                        ' on the next load this device reads back that value
                                        ' rather than an empty string.
                                        writer.WriteElementString("I_serial_number",
                                        RijndaelSimple.Encrypt(ACQUIRE_IN_PROG, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    Else
                                        writer.WriteElementString("I_serial_number",
                                        RijndaelSimple.Encrypt(frm_Data.o_node_list.Item(3, i).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    End If
                                    '-------------------------- - --
                                    If frm_Data.o_node_list.Item(5, i).Value = "" Then
                                        writer.WriteElementString("D_class",
                                       RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    Else
                                        writer.WriteElementString("D_class",
                                       RijndaelSimple.Encrypt(frm_Data.o_node_list.Item(5, i).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    End If
                                    ' Closes this DEVICE, so the next row starts a sibling
                                    ' element.
                                    writer.WriteEndElement()
                                Catch ex As Exception
                                    ' A failure on one row is logged, and the loop moves on to the
                                    ' next row.
                                    log("", "warning:  update_xml,  DEVICE CLASS")
                                End Try


                            Else
                                log("", "write device_xml: skipping deleted device " & frm_Data.o_node_list.Item(0, i).Value)

                            End If

                        End If

                    Next

                Catch ex As Exception
                    ' A failure in the loop itself still falls through to close the root and the
                    ' file.
                    log("", "warning:  device_xml")
                End Try

                ' Closes DEVICES, and WriteEndDocument then closes anything still open.
                writer.WriteEndElement()
                writer.WriteEndDocument()
                ' Flushes the text and releases the file so read_device_xml can open it.
                writer.Close()
                ' Assigning this text raises UpdateDeleteButtonState, which enables delete
                ' whenever a name is selected.
                o_device_name_selected.Text = o_device_name.Text

            Catch ex As Exception
                ' Only one write is tried; after the pause the method returns without saving.
                log("", "failed write device_xml load attempt")
                Thread.Sleep(500)
            End Try
up_02:
        Catch ex As Exception
            ' Catches anything outside the inner Try, such as reading the grid's row count.
            log("", "failed  device_xml load attempt " & ex.ToString)

        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Every text change in the drop-down, including one made by ClearDeviceFields, loads that
    ''' device and marks save as pending.
    ''' </summary>
    Private Sub HandleDeviceFieldChanged(sender As Object, e As EventArgs) Handles o_device_name.TextChanged

        LoadSelectedDevice()
        b_save_device.Enabled = True
        b_save_device.BackColor = button_background_updated
    End Sub

    ''' <summary>
    ''' Removes the selected device from the grid and drop-down, then rewrites the file without it
    ''' and blanks the form.
    ''' </summary>
    Private Sub ConfirmDeleteDevice(sender As Object, e As EventArgs) Handles b_delete_device.Click
        If MsgBox("Are you sure you want to delete this device", MsgBoxStyle.YesNo, "Remove Selected Record?") =
            MsgBoxResult.Yes Then
            ' Only the first row whose name matches is removed, so with duplicate names the others
            ' remain.
            For ix As Integer = 0 To frm_Data.o_node_list.Rows.Count - 1 ' 003
                If frm_Data.o_node_list.Item(0, ix).Value <> "" Then
                    If frm_Data.o_node_list.Item(0, ix).Value = o_device_name_selected.Text Then
                        ' Exit For right after RemoveAt is needed because the loop bound was fixed
                        ' before the removal and later indexes have shifted.
                        frm_Data.o_node_list.Rows.RemoveAt(ix)
                        Exit For
                    End If
                End If
            Next
            ' Same first-match removal in the drop-down, keeping it in step with the grid.
            For ix As Integer = 0 To o_device_name.Items.Count - 1
                If o_device_name.Items(ix) = o_device_name_selected.Text Then
                    o_device_name.Items.RemoveAt(ix)
                    Exit For
                End If
            Next
            ' The row is already out of the grid, so this save simply does not write it; no
            ' DELETED mark is needed.
            save_device_xml()
            ' Runs after the save, which sets o_device_name_selected from the drop-down, so the
            ' form ends up blank.
            ClearDeviceFields()
        End If

    End Sub

    ''' <summary>
    ''' Blanks every device field and disables the action buttons.
    ''' </summary>
    Private Sub ClearDeviceFields()
        ' Clearing this first can raise HandleDeviceFieldChanged, which enables save; the later
        ' line turns it off again.
        o_device_name.Text = ""
        o_device_name_selected.Text = ""
        o_mfg_model.Text = ""
        o_serial_number.Text = ""
        o_class.Text = ""
        o_command.Text = ""
        o_command_line.Text = ""
        o_device_status.Text = ""
        b_copy_command.Enabled = False
        b_delete_device.Enabled = False
        b_get_status.Enabled = False
        ' Overrides the Enabled state left by HandleDeviceFieldChanged, but not its highlight
        ' colour.
        b_save_device.Enabled = False
        b_test_command.Enabled = False
    End Sub

    ''' <summary>
    ''' Delete is enabled exactly when a device name is selected; ClearDeviceFields and
    ''' save_device_xml both reach here by setting the text.
    ''' </summary>
    Private Sub UpdateDeleteButtonState(sender As Object, e As EventArgs) Handles o_device_name_selected.TextChanged
        If o_device_name_selected.Text <> "" Then
            b_delete_device.Enabled = True
        Else
            b_delete_device.Enabled = False
        End If
    End Sub

    Private Sub ClearSelectionClick(sender As Object, e As EventArgs) Handles b_clear.Click
        ClearDeviceFields()
        ' Needed because ClearDeviceFields can leave the highlight colour set by
        ' HandleDeviceFieldChanged.
        b_save_device.BackColor = button_background_normal
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the form's component container only on an explicit dispose, not during
        ' finalization.
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' In Finally, so the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
