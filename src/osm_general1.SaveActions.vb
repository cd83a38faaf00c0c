' Saves the device grid on frm_Data to device_file.xml in two passes over its rows. The first pass
' fills event_save_list with each distinct non-empty column-0 key in the order it first appears.
' The second pass walks that list and writes, for each key, one outer row plus nested child rows
' to device_file_new.xml. Only after the writer is closed is the new file renamed over the old
' one, which is deleted up front. Some fields go through RijndaelSimple.Encrypt with the shared
' pass phrase, salt, hash, iteration, vector and key-size settings, while the rest are written as
' the grid holds them.
#Region "Imports"

Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Management
Imports System.Data.OleDb
Imports System.Threading

#End Region

Partial Public Class osm_general1

    ''' <summary>
    ''' Rewrites device_file.xml from the o_event_list grid. It writes one outer row per distinct
    ''' column-0 key, taken from the first grid row with that key, and nests child rows from every
    ''' grid row that shares the key. The outer Catch logs a failed save and skips the completion
    ''' message.
    ''' </summary>
    Public Shared Sub save_action_xml()
        Dim sINFO(9) As String
        Dim sTempString As String
        Dim t_str As String
        Dim t_int As Integer
        Dim i_int As Integer
        Dim xWriter As Xml.XmlTextWriter
        Dim xFile As String
        Dim t_x As Integer
        Dim t_total_event_cnt As String
        ' Depth of row elements currently open in the writer: 0 between keys, 1 inside an outer
        ' row, 2 inside a child row. The per-key Catch uses it to close whatever an exception left
        ' open.
        Dim open_rows As Integer

        ' The start message is logged only when LOG_LEVEL equals the string-table entry read here,
        ' and the same check guards the completion message at the end.
        If LOG_LEVEL = ApiClient.StringTable.GetString(22668) Then

            log("", "save_action_xml: Start execution.")

        End If

        Try

            t_total_event_cnt = frm_Data.o_event_list.Rows.Count

            ' Dir returns an empty string when nothing matches, so the delete is tried only when
            ' device_file.xml exists. A failed delete is logged and the save goes on, but the
            ' later rename onto that name then throws.
            If Dir(APPLICATION_XML_FILE_PATH & "\device_file.xml") <> "" Then

                Try

                    Kill(APPLICATION_XML_FILE_PATH & "\device_file.xml")

                Catch ex As Exception

                    log("", "save_action_xml: Existing device list file could not be deleted.")

                End Try

            End If

            ' New content goes to a separate file, so device_file.xml is never written into
            ' directly. The rename after Close gives the new file the final name.
            xFile = APPLICATION_XML_FILE_PATH & "\device_file_new.xml"

            form_clear:
            ' event_save_list is reused as the list of distinct keys, so it is emptied first.
            ' Otherwise keys from an earlier save would remain in the list that the writer walks.
            frm_Data.event_save_list.Items.Clear()

            'Loop through existing rows from the device grid view
            'adding each device key once to the 'Save List'
            For t_x = 0 To frm_Data.o_event_list.Rows.Count - 1

                ' i_int acts as a found flag: 0 means the key is not yet in the save list, and -1
                ' means a match was seen.
                i_int = 0

                t_str = frm_Data.o_event_list.Item(0, t_x).Value
                ' Rows with an empty key are neither listed nor written. Example: keys A, B, A and
                ' an empty key give a save list of A then B, in first-seen order.
                If frm_Data.o_event_list.Item(0, t_x).Value <> "" Then

                    ' Linear scan over the keys listed so far, so the work grows with rows times
                    ' distinct keys.
                    For x_x = 0 To frm_Data.event_save_list.Items.Count - 1

                        If frm_Data.event_save_list.Items(x_x) = frm_Data.o_event_list.Item(0, t_x).Value Then

                            t_str = frm_Data.o_event_list.Item(0, t_x).Value

                            i_int = -1
                            Exit For

                        End If

                    Next x_x

                    If i_int = 0 Then

                        t_str = frm_Data.o_event_list.Item(0, t_x).Value

                        t_int = frm_Data.event_save_list.Items.Add(frm_Data.o_event_list.Item(0, t_x).Value)

                    End If

                End If

            Next t_x

            ' The writer is opened only after the key list is complete. An exception while
            ' scanning the grid therefore reaches the outer Catch before any new file is created.
            xWriter = New Xml.XmlTextWriter(xFile, Nothing)

            xWriter.Indentation = 2
            xWriter.Formatting = Xml.Formatting.Indented

            ' The root devices element carries XML_VERSION as an attribute and stays open until
            ' WriteEndDocument closes it.
            With xWriter
                .WriteStartDocument()
                .WriteStartElement("devices")
                .WriteStartAttribute("xml_version")
                .WriteString(XML_VERSION)
                .WriteEndAttribute()

                ' Writes one outer row per listed key. The Try for each key lets an exception from
                ' one key's cells be logged and skipped, while the next key is still written.
                For x_x = 0 To frm_Data.event_save_list.Items.Count - 1

                    t_str = frm_Data.event_save_list.Items(x_x)

                    Try

                        ' Finds the first grid row carrying this key. That row supplies the outer
                        ' row's fields, and the Exit For below stops the scan so no second outer
                        ' row is written for the same key.
                        For t_x = 0 To frm_Data.o_event_list.Rows.Count - 1

                            t_str = frm_Data.o_event_list.Item(0, t_x).Value

                            If frm_Data.o_event_list.Item(0, t_x).Value <> "" Then

                                sTempString = frm_Data.o_event_list.Item(0, t_x).Value & "-DEV-" & frm_Data.event_save_list.Items(x_x)

                                If frm_Data.o_event_list.Item(0, t_x).Value = frm_Data.event_save_list.Items(x_x) Then

                                    ' Outer row fields come from columns 0 to 12 of the first
                                    ' matching row. Columns 0, 1 and 2 are encrypted, kilowatt is
                                    ' always written empty, and column 3 is not read.
                                    .WriteStartElement("row")
                                    open_rows = 1
                                    .WriteElementString("event_key", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(0, t_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    .WriteElementString("title", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(1, t_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    .WriteElementString("device_id", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(2, t_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                    .WriteElementString("kilowatt", "")
                                    .WriteElementString("battery", frm_Data.o_event_list.Item(4, t_x).Value)
                                    .WriteElementString("state", frm_Data.o_event_list.Item(5, t_x).Value)
                                    .WriteElementString("type", frm_Data.o_event_list.Item(6, t_x).Value)
                                    .WriteElementString("token", frm_Data.o_event_list.Item(7, t_x).Value)
                                    .WriteElementString("net_id", frm_Data.o_event_list.Item(8, t_x).Value)
                                    .WriteElementString("parent_id", frm_Data.o_event_list.Item(9, t_x).Value)
                                    .WriteElementString("online", frm_Data.o_event_list.Item(10, t_x).Value)
                                    .WriteElementString("dev_signal", frm_Data.o_event_list.Item(11, t_x).Value)
                                    .WriteElementString("mac_address", frm_Data.o_event_list.Item(12, t_x).Value)

                                    'Save the fields for individuals from inside the family.
                                    For sub_family_member_x = 0 To frm_Data.o_event_list.Rows.Count - 1

                                        t_str = frm_Data.o_event_list.Item(0, sub_family_member_x).Value

                                        ' Every grid row with the same key is checked again here,
                                        ' including the one that supplied the outer row. Example:
                                        ' key A on rows 0 and 2 yields child rows from row 0 and
                                        ' row 2 when their column 16 is filled.
                                        If frm_Data.o_event_list.Item(0, sub_family_member_x).Value <> "" Then

                                            t_str = frm_Data.o_event_list.Item(0, sub_family_member_x).Value & "-DEV-" & frm_Data.event_save_list.Items(x_x)

                                            If frm_Data.o_event_list.Item(0, sub_family_member_x).Value = frm_Data.event_save_list.Items(x_x) Then

                                                t_str = frm_Data.o_event_list.Item(16, sub_family_member_x).Value

                                                If frm_Data.o_event_list.Item(16, sub_family_member_x).Value <> "" Then

                                                    ' This first kind of child row takes columns 15 to
                                                    ' 21, and only columns 15 and 16 are encrypted.
                                                    .WriteStartElement("row")
                                                    open_rows = 2

                                                    .WriteElementString("event_key", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(15, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                                    .WriteElementString("title", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(16, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                                    .WriteElementString("device_id", frm_Data.o_event_list.Item(17, sub_family_member_x).Value)
                                                    .WriteElementString("decription", frm_Data.o_event_list.Item(18, sub_family_member_x).Value)
                                                    .WriteElementString("kilowatt", frm_Data.o_event_list.Item(19, sub_family_member_x).Value)
                                                    .WriteElementString("battery", frm_Data.o_event_list.Item(20, sub_family_member_x).Value)
                                                    .WriteElementString("state", frm_Data.o_event_list.Item(21, sub_family_member_x).Value)

                                                    ' Each child row is closed right away and open_rows
                                                    ' drops back to 1, so only the outer row stays open
                                                    ' between children.
                                                    .WriteEndElement()
                                                    open_rows = 1

                                                End If

                                            End If

                                        End If

                                    Next

                                    ' A second pass over the same rows adds a second kind of child
                                    ' row. It is built from columns 25 to 53 and written only when
                                    ' column 26 is non-empty. All first-kind children of a key
                                    ' therefore come before all second-kind ones, even when both
                                    ' come from the same grid row.
                                    For sub_family_member_x = 0 To frm_Data.o_event_list.Rows.Count - 1

                                        t_str = frm_Data.o_event_list.Item(0, sub_family_member_x).Value

                                        If frm_Data.o_event_list.Item(0, sub_family_member_x).Value <> "" Then

                                            t_str = frm_Data.o_event_list.Item(0, sub_family_member_x).Value & "-DEV-" & frm_Data.event_save_list.Items(x_x)

                                            If frm_Data.o_event_list.Item(0, sub_family_member_x).Value = frm_Data.event_save_list.Items(x_x) Then

                                                t_str = frm_Data.o_event_list.Item(25, sub_family_member_x).Value

                                                If frm_Data.o_event_list.Item(26, sub_family_member_x).Value <> "" Then

                                                    .WriteStartElement("row")
                                                    open_rows = 2

                                                    ' In this kind of row, parent_id, online,
                                                    ' mac_address, location and lock_state are
                                                    ' encrypted, and the other columns are written as
                                                    ' stored.
                                                    .WriteElementString("parent_id", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(25, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                                    .WriteElementString("online", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(26, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))

                                                    t_str = frm_Data.o_event_list.Item(27, sub_family_member_x).Value
                                                    .WriteElementString("dev_signal", frm_Data.o_event_list.Item(27, sub_family_member_x).Value)
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(28, sub_family_member_x).Value
                                                    .WriteElementString("operation_mode", frm_Data.o_event_list.Item(28, sub_family_member_x).Value)
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(29, sub_family_member_x).Value
                                                    .WriteElementString("temperature", frm_Data.o_event_list.Item(29, sub_family_member_x).Value)
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(30, sub_family_member_x).Value
                                                    .WriteElementString("fan_mode", frm_Data.o_event_list.Item(30, sub_family_member_x).Value)
                                                    .WriteElementString("GDO-Terminal", frm_Data.o_event_list.Item(31, sub_family_member_x).Value)
                                                    .WriteElementString("set_temperature", frm_Data.o_event_list.Item(32, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("operation_mode", frm_Data.o_event_list.Item(33, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("current_temperature", frm_Data.o_event_list.Item(34, sub_family_member_x).Value)
                                                    .WriteElementString("fahrenheit", frm_Data.o_event_list.Item(35, sub_family_member_x).Value)
                                                    .WriteElementString("slot", frm_Data.o_event_list.Item(36, sub_family_member_x).Value)
                                                    .WriteElementString("magnetic_state", frm_Data.o_event_list.Item(37, sub_family_member_x).Value)
                                                    .WriteElementString("online_state", frm_Data.o_event_list.Item(38, sub_family_member_x).Value)
                                                    .WriteElementString("loradev_state", frm_Data.o_event_list.Item(39, sub_family_member_x).Value)
                                                    .WriteElementString("innala_state", frm_Data.o_event_list.Item(40, sub_family_member_x).Value)
                                                    .WriteElementString("fault", frm_Data.o_event_list.Item(41, sub_family_member_x).Value)
                                                    .WriteElementString("door_left", frm_Data.o_event_list.Item(42, sub_family_member_x).Value)
                                                    .WriteElementString("door_right", frm_Data.o_event_list.Item(43, sub_family_member_x).Value)
                                                    .WriteElementString("state_fault", frm_Data.o_event_list.Item(44, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("mac_address", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(45, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(45, sub_family_member_x).Value
                                                    .WriteElementString("blue_state", frm_Data.o_event_list.Item(46, sub_family_member_x).Value)
                                                    .WriteElementString("green_state", frm_Data.o_event_list.Item(47, sub_family_member_x).Value)
                                                    .WriteElementString("red_state", frm_Data.o_event_list.Item(48, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("color_temp", frm_Data.o_event_list.Item(49, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("bright", frm_Data.o_event_list.Item(50, sub_family_member_x).Value)
                                                    '
                                                    .WriteElementString("online_yolink", frm_Data.o_event_list.Item(51, sub_family_member_x).Value)
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(52, sub_family_member_x).Value
                                                    .WriteElementString("location", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(52, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
                                                    '
                                                    t_str = frm_Data.o_event_list.Item(53, t_x).Value
                                                    .WriteElementString("lock_state", RijndaelSimple.Encrypt(frm_Data.o_event_list.Item(53, sub_family_member_x).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))

                                                    ' Closing here returns open_rows to 1 before the
                                                    ' next matching row is checked.
                                                    .WriteEndElement()
                                                    open_rows = 1

                                                End If

                                            End If

                                        End If

                                    Next

                                    ' Ends the outer row once both child passes are done. Setting
                                    ' open_rows to 0 tells the Catch that nothing is left open for
                                    ' this key.
                                    .WriteEndElement()
                                    open_rows = 0

                                    Exit For

                                End If

                            End If

                        Next t_x

                    Catch ex As Exception

                        ' A key lands here when reading one of its cells raises an exception, such
                        ' as a column index beyond the grid's column count. Rows already written
                        ' for earlier keys stay in the output.
                        log("", "save_action_xml: Event key not found for {0}")

                        ' Closes the rows this key left open, so the next key's row is not
                        ' nested inside them.
                        For open_rows = open_rows To 1 Step -1
                            .WriteEndElement()
                        Next

                        ' Blocks the calling thread for one second for each key that failed,
                        ' before moving on to the next key.
                        Thread.Sleep(1000)

                    End Try

                Next x_x

                ' WriteEndDocument closes any element still open, here the devices root. Close
                ' then flushes the text to device_file_new.xml so the file is complete before it
                ' is renamed.
                .WriteEndDocument()
                .Close()

                Try

                    ' This rename can succeed only when the delete above removed device_file.xml,
                    ' since Rename throws if the target name already exists.
                    Rename(APPLICATION_XML_FILE_PATH & "\device_file_new.xml", APPLICATION_XML_FILE_PATH & "\device_file.xml")

                Catch ex As Exception

                    ' If the rename throws, the opposite rename is tried. An exception from it is
                    ' handled by the outer Catch, which logs the save as failed and skips the
                    ' completion message.
                    Rename(APPLICATION_XML_FILE_PATH & "\device_file.xml", APPLICATION_XML_FILE_PATH & "\device_file_new.xml")

                End Try

            End With

        Catch ex As Exception

            ' A failed save is logged and ends here, so completion is logged only for a save that
            ' went through.
            log("", "save_action_xml: Save failed. " & ex.ToString)
            Exit Sub

        End Try

        ' Completion is logged under the same log-level check as the start message, and only when
        ' no exception reached the outer Catch.
        If LOG_LEVEL = ApiClient.StringTable.GetString(22668) Then

            log("", "save_action_xml: Completed execution.")

        End If

    End Sub

End Class
