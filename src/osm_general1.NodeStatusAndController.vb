' Shared helpers of osm_general1 that turn rows of the frm_Data grids into XML files, and that
' look up per-device command lists. The node status export finds one row by refid, encrypts three
' of its columns and writes them to a time-stamped file. The controller export writes every
' controller row to controller.xml, but only when no row has an empty type. The lookup matches
' manufacturer, model and device class against the command grid and returns three column values
' through ByRef arguments. All of them read the shared settings in osm_public_variables and
' encryption_variables, and they log errors with numbered codes instead of raising them.
Imports System.Threading
Imports System.Xml
Imports Newtonsoft.Json
Imports RestSharp


Partial Public Class osm_general1

   ''' <summary>
   ''' Writes one encrypted status file for the node with the given refid into
   ''' osm_public_variables.UPDATE_PATH. Nothing is written unless the TelleNo process is
   ''' running.
   ''' </summary>
   Public Shared Sub save_console_node_status_xml(ByVal refid As String, ByVal update_path As String, ByVal scan_group As String)
      Dim arr2(99), arr3(2), arr4(99), file_name As String
      Dim my_date As Date
      Dim hh_str, mn_str, ss_str, month_str, day_str, date_str As String

      ' With LOG_LEVEL exactly "DETAIL", the sub logs on entry and logs "DETAIL RETURN" on the way
      ' out; any other level skips both.
      If osm_public_variables.LOG_LEVEL = "DETAIL" Then log()

      ' When the named process is not running, the sub writes no file and raises no error; it only
      ' does the detail logging.
      If IsProcessRunning("TelleNo") = True Then

         ' The time is captured once, so every part of the file name comes from the same instant.
         my_date = Now

         ' Each date part is padded to two digits by hand, so month 3 becomes "03" and month 11
         ' stays "11"; the same rule applies to day, hour, minute and second.
         If CStr(my_date.Month).Length = 1 Then
            month_str = "0" & CStr(my_date.Month)
         Else
            month_str = CStr(my_date.Month)
         End If

         If CStr(my_date.Day).Length = 1 Then
            day_str = "0" & CStr(my_date.Day)
         Else
            day_str = CStr(my_date.Day)
         End If

         ' Date.Hour runs from 0 to 23, so an afternoon hour such as 14 is written as "14". The
         ' AM/PM marker below is added on top of it and does not convert the hour to a 12-hour
         ' clock.
         If CStr(my_date.Hour).Length = 1 Then
            hh_str = "0" & CStr(my_date.Hour)
         Else
            hh_str = CStr(my_date.Hour)
         End If

         If CStr(my_date.Minute).Length = 1 Then
            mn_str = "0" & CStr(my_date.Minute)
         Else
            mn_str = CStr(my_date.Minute)
         End If

         If CStr(my_date.Second).Length = 1 Then
            ss_str = "0" & CStr(my_date.Second)
         Else
            ss_str = CStr(my_date.Second)
         End If

         ' The marker comes from the text of the current culture's default Date.ToString. If that
         ' text has no "PM", the marker is "AM" whatever the hour.
         If my_date.ToString.ToUpper.IndexOf("PM") > -1 Then
            date_str = "PM"
         Else
            date_str = "AM"
         End If

         ' The name is scan_group, a dash, then year, month, day, marker, hour, minute and second,
         ' a dash, and a random number from 1111 to 99998, since Random.Next excludes its upper
         ' bound. The random part makes it less likely that two calls in the same second share a
         ' name.
         file_name = scan_group & "-" & CStr(my_date.Year) & month_str & day_str & date_str & hh_str & mn_str & ss_str &
            "-" & CStr(osm_public_variables.RND.Next(1111, 99999)) & ".xml"

         ' There are up to three attempts. A pass that succeeds, or one that writes nothing,
         ' reaches Exit For, so only an exception leads to another try, and each try reuses the
         ' same file name.
         For i = 1 To 3
            Dim writer As XmlTextWriter = Nothing
            Try
               ' When the node grid has one row or none, no file is created, and the loop still
               ' ends on the first pass.
               If frm_Data.o_node_list.Rows.Count > 1 Then
                  ' With Nothing as the encoding, the writer uses UTF-8, and opening it replaces
                  ' any existing file of the same name.
                  writer = New XmlTextWriter(osm_public_variables.UPDATE_PATH & "\" & file_name, Nothing)
                  writer.Indentation = 2
                  writer.Formatting = System.Xml.Formatting.Indented
                  writer.WriteStartDocument()
                  writer.WriteStartElement("node_status")
                  writer.WriteStartAttribute("version")
                  writer.WriteString("1.0")
                  writer.WriteEndAttribute()
                  Try
                     ' Rows with an empty first column are skipped. The first row whose column 4
                     ' equals refid supplies the node and stops the search, so any later rows with
                     ' the same refid are ignored.
                     For row = 0 To frm_Data.o_node_list.Rows.Count - 1
                        ' Lets queued UI messages run between rows, so the form keeps responding
                        ' during the scan.
                        Application.DoEvents()
                        If frm_Data.o_node_list.Item(0, row).Value <> "" Then
                           If frm_Data.o_node_list.Item(4, row).Value = refid Then
                              writer.WriteStartElement("NODE")
                              ' Columns 4 (refid), 7 (status) and 8 (results) are each encrypted
                              ' with the same shared settings from encryption_variables before
                              ' being written as element text.
                              writer.WriteElementString("node_refid", RijndaelSimple.Encrypt(
                                                      frm_Data.o_node_list.Item(4, row).Value,
                                                      encryption_variables.passPhrase,
                                                      encryption_variables.saltValue,
                                                      encryption_variables.hashAlgorithm,
                                                      encryption_variables.passwordIterations,
                                                      encryption_variables.initVector,
                                                      encryption_variables.keySize
                                                      ))
                              writer.WriteElementString("node_status", RijndaelSimple.Encrypt(
                                                      frm_Data.o_node_list.Item(7, row).Value,
                                                      encryption_variables.passPhrase,
                                                      encryption_variables.saltValue,
                                                      encryption_variables.hashAlgorithm,
                                                      encryption_variables.passwordIterations,
                                                      encryption_variables.initVector,
                                                      encryption_variables.keySize
                                                      ))
                              writer.WriteElementString("node_results", RijndaelSimple.Encrypt(
                                                      frm_Data.o_node_list.Item(8, row).Value,
                                                      encryption_variables.passPhrase,
                                                      encryption_variables.saltValue,
                                                      encryption_variables.hashAlgorithm,
                                                      encryption_variables.passwordIterations,
                                                      encryption_variables.initVector,
                                                      encryption_variables.keySize
                                                      ))
                              writer.WriteEndElement()
                              Exit For
                           End If
                        End If
                     Next
                  Catch ex As Exception
                     ' An error inside the row scan is logged here and not rethrown. The root
                     ' element is still closed and the file is kept, holding whatever NODE content
                     ' had been written, or none.
                     log(, "1000 TRAP ERROR: ")
                  End Try
                  ' Closes the node_status root. If no row matched refid, the file holds only the
                  ' empty root with its version attribute.
                  writer.WriteEndElement()
                  writer.WriteEndDocument()
                  writer.Close()
               End If
               Exit For
            Catch ex As Exception
               ' A failed attempt closes its file, so the next attempt can open it again.
               If writer IsNot Nothing Then writer.Close()
               log(, "1001 TRAP ERROR: ")
               ' Waits half a second before the next attempt. After the third failure the sub
               ' returns with no file and without raising.
               Thread.Sleep(500)
            End Try
         Next
      End If
      If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "DETAIL RETURN")
   End Sub

   ''' <summary>
   ''' Copies the operand, option and status lists of the first command row that matches all three
   ''' keys into the ByRef arguments. When any input is empty or no row matches, the arguments keep
   ''' the values the caller passed in.
   ''' </summary>
   Public Shared Sub get_operand_and_commands(ByVal mfg_name As String, ByVal mfg_model As String, ByVal device_class As String,
                                               ByRef operand_list As String, ByRef option_list As String, ByRef status_list As String)
      Dim key_str As String
      Try
         If osm_public_variables.LOG_LEVEL = "DETAIL" Then log()

         If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "MFG_MODEL:" & mfg_name & ":" & mfg_model & ":" & device_class)

         ' All three inputs must be non-empty; otherwise the grid is not searched at all.
         If mfg_name <> "" And mfg_model <> "" And device_class <> "" Then
            Try
               For i = 0 To frm_Data.o_node_commands.Rows.Count - 1
                  Application.DoEvents()
                  ' An exception on one row, such as a cell whose Value is Nothing failing at
                  ' ToString, is swallowed without logging, and the scan moves on to the next row.
                  Try
                     If frm_Data.o_node_commands.Item(0, i).Value <> "" Then
                        ' key_str only feeds the detail log lines; the matching itself uses the
                        ' direct comparisons below.
                        key_str = mfg_name.ToUpper.Trim & "-" & frm_Data.o_node_commands.Item(2, i).Value.ToString.ToUpper.Trim
                        If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "FOUND 1:" & key_str)
                        ' Both sides are upper-cased and trimmed, so " abc " matches "ABC".
                        ' Columns 2, 3 and 4 are tested in turn, and a mismatch at any level moves
                        ' on to the next row.
                        If mfg_name.ToUpper.Trim = frm_Data.o_node_commands.Item(2, i).Value.ToString.ToUpper.Trim Then
                           key_str = mfg_model.ToUpper.Trim & "-" & frm_Data.o_node_commands.Item(3, i).Value.ToString.ToUpper.Trim
                           If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "FOUND 2:" & key_str)
                           If mfg_model.ToUpper.Trim = frm_Data.o_node_commands.Item(3, i).Value.ToString.ToUpper.Trim Then
                              key_str = device_class.ToUpper.Trim & "-" & frm_Data.o_node_commands.Item(4, i).Value.ToString.ToUpper.Trim
                              If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "FOUND 3:" & key_str)
                              If device_class.ToUpper.Trim = frm_Data.o_node_commands.Item(4, i).Value.ToString.ToUpper.Trim Then
                                 ' Columns 10, 11 and 13 fill the outputs, and Exit For makes the
                                 ' first full match win over any later duplicates.
                                 operand_list = frm_Data.o_node_commands.Item(10, i).Value
                                 option_list = frm_Data.o_node_commands.Item(11, i).Value
                                 status_list = frm_Data.o_node_commands.Item(13, i).Value
                                 If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "STATUS_LIST: " & status_list)
                                 Exit For
                              End If
                           End If
                        End If
                     End If
                  Catch ex As Exception
                  End Try
               Next
            Catch ex As Exception
            End Try
         Else
            key_str = ""
         End If
         If osm_public_variables.LOG_LEVEL = "DETAIL" Then log()
      Catch ex As Exception
         ' Only errors outside the row loop reach this handler, because the inner handlers absorb
         ' the rest without logging.
         log(, "1002 TRAP ERROR: " & ex.ToString)
      End Try
   End Sub

   Public Shared Sub save_json_file(ByVal value, ByVal bridge_type)
   End Sub

   ''' <summary>
   ''' Writes controller.xml with every listed controller row, but only when every listed row has a
   ''' non-empty type; otherwise it logs that the setup is skipped.
   ''' </summary>
   Public Shared Sub save_controller_xml()
      Dim row, column As Integer
      Dim file_name As String
      Dim my_date As Date
      Dim hh_str, mn_str, ss_str, month_str, day_str, date_str As String
      Dim controller As Integer

      If osm_public_variables.LOG_LEVEL = "DETAIL" Then log()

      Try

         ' Here -1 means no row with an empty type was found. An empty grid also leaves it at -1,
         ' so the file is still written with only its root. Example: rows typed "A" and "" set it
         ' to 0, and no file is written.
         controller = -1
         For row = 0 To frm_Data.o_controller_list.Rows.Count - 1
            If frm_Data.o_controller_list.Item(0, row).Value <> "" Then
               If frm_Data.o_controller_list.Item(2, row).Value = "" Then
                  controller = 0
                  Exit For
               End If
            End If
         Next row

         If controller = -1 Then ' only write the file if the controller code is not the one.
            file_name = "controller.xml"
            ' Uses the same retry pattern as the node status export: up to three tries, 500 ms
            ' apart, and each try overwrites controller.xml in APPLICATION_XML_FILE_PATH.
            For i = 1 To 3
               If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "CONTROLLER COUNT:" & CStr(i))
               Dim writer As XmlTextWriter = Nothing
               Try
                  writer = New XmlTextWriter(osm_public_variables.APPLICATION_XML_FILE_PATH & "\" & file_name, Nothing)
                  writer.Indentation = 2
                  writer.Formatting = System.Xml.Formatting.Indented
                  writer.WriteStartDocument()
                  ' The root element is named node_status here as well, with version "1.0", and
                  ' each listed row becomes one entry.
                  writer.WriteStartElement("node_status")
                  writer.WriteStartAttribute("version")
                  writer.WriteString("1.0")
                  writer.WriteEndAttribute()
                  For row = 0 To frm_Data.o_controller_list.Rows.Count - 1
                     If frm_Data.o_controller_list.Item(0, row).Value <> "" Then
                        writer.WriteStartElement("entry")
                        ' Columns 0 to 2 (id, description and type) are written as plain text.
                        ' Columns 3, 4 and 6 become the encrypted data01, data02 and data04, while
                        ' column 5 is written unencrypted as data03.
                        writer.WriteElementString("id", frm_Data.o_controller_list.Item(0, row).Value)
                        writer.WriteElementString("description", frm_Data.o_controller_list.Item(1, row).Value)
                        writer.WriteElementString("type", frm_Data.o_controller_list.Item(2, row).Value)
                        writer.WriteElementString("data01", RijndaelSimple.Encrypt(
                                                frm_Data.o_controller_list.Item(3, row).Value,
                                                encryption_variables.passPhrase,
                                                encryption_variables.saltValue,
                                                encryption_variables.hashAlgorithm,
                                                encryption_variables.passwordIterations,
                                                encryption_variables.initVector,
                                                encryption_variables.keySize
                                                ))
                        writer.WriteElementString("data02", RijndaelSimple.Encrypt(
                                                frm_Data.o_controller_list.Item(4, row).Value,
                                                encryption_variables.passPhrase,
                                                encryption_variables.saltValue,
                                                encryption_variables.hashAlgorithm,
                                                encryption_variables.passwordIterations,
                                                encryption_variables.initVector,
                                                encryption_variables.keySize
                                                ))
                        writer.WriteElementString("data03", frm_Data.o_controller_list.Item(5, row).Value)
                        writer.WriteElementString("data04", RijndaelSimple.Encrypt(
                                                frm_Data.o_controller_list.Item(6, row).Value,
                                                encryption_variables.passPhrase,
                                                encryption_variables.saltValue,
                                                encryption_variables.hashAlgorithm,
                                                encryption_variables.passwordIterations,
                                                encryption_variables.initVector,
                                                encryption_variables.keySize
                                                ))
                        writer.WriteEndElement() 'ENTRY LOOP
                     End If
                  Next row
                  writer.WriteEndElement() 'NODE_STATUS
                  writer.WriteEndDocument()
                  writer.Close()
                  Exit For
               Catch ex As Exception
                  ' A failed attempt closes its file, so the next attempt can open it again.
                  If writer IsNot Nothing Then writer.Close()
                  log(, "1004 TRAP ERROR: ")
                  ' After the third failed attempt the loop ends, and the sub returns without
                  ' raising and without a file.
                  Thread.Sleep(500)
               End Try

            Next i
         Else
            ' This path is taken whenever any listed row has an empty type.
            log(, "OPTION NUMBER: " & "<INFO> " & "Skipping CONTROLLER Cloud Communications Setup - this is an individual controller")
         End If


      Catch ex As Exception
         ' Catches errors from the type scan, and anything else outside the retry handler, and
         ' logs the full exception text.
         log(, "1006 TRAP ERROR: " & ex.ToString)
      End Try

      If osm_public_variables.LOG_LEVEL = "DETAIL" Then log(, "DETAIL RETURN")
   End Sub


End Class
