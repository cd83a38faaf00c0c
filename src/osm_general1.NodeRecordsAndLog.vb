Imports System.Data.OleDb
Imports System.Xml
Imports System.IO
Imports System.Threading
Imports System.Text
Imports System.Management


Partial Public Class osm_general1

    Public Shared Sub add_node_list_record(ByVal device_name, ByVal node_name, ByVal node_location, ByVal command_class, ByVal node_reference_id, ByVal node_id, ByVal node_type_string, ByVal node_status_value, ByVal node_status_text, ByVal device_is_hidden, ByVal placeholder1, ByVal placeholder2, ByVal node_relationship, ByVal node_system_subcategory, ByVal last_change_date, ByVal last_scan_date, ByVal previous_status_value, ByVal prefix_string, ByVal postfix_string, ByVal device_mfg_name, ByVal device_mfg_id, ByVal device_mfg_product_type, ByVal device_mfg_product_id, ByVal node_customer_category, ByVal node_allow_remote_control, ByVal device_image_filename, ByVal category_image_filename, ByVal node_system_category, ByVal userid, ByVal password, ByVal zwave_interview_status, ByVal dashboard_value_display, ByVal web_url, ByVal placeholder3, ByVal node_active_alert, ByVal index_string, ByVal cloud_update_flag, ByVal offline_flag, ByVal send_alert, ByVal pending_command, ByVal default_value, ByVal command_set_parameter_1, ByVal command_set_parameter_2, ByVal command_set_parameter_3, ByVal command_set_parameter_4, ByVal command_set_parameter_5, ByVal access_token, ByVal mfg_make, ByVal mfg_model, ByVal unique_id, ByVal category_enabled, ByVal device_enabled, ByVal motion_sensitivity, ByVal instance_id, ByVal scan_delay, ByVal pre_search_value, ByVal post_search_value, ByVal number_value, ByVal system_type, ByVal record_status_data, ByVal record_other_data)
        Dim o_new_record_data(60) As String

        Try

            o_new_record_data(0) = device_name
            o_new_record_data(1) = node_name
            o_new_record_data(2) = node_location
            o_new_record_data(3) = command_class
            o_new_record_data(4) = node_reference_id
            o_new_record_data(5) = node_id
            o_new_record_data(6) = node_type_string
            o_new_record_data(7) = node_status_value
            o_new_record_data(8) = node_status_text
            o_new_record_data(9) = device_is_hidden
            o_new_record_data(10) = ""
            o_new_record_data(11) = ""
            o_new_record_data(12) = node_relationship
            o_new_record_data(13) = node_system_subcategory
            o_new_record_data(14) = last_change_date
            o_new_record_data(15) = last_scan_date
            o_new_record_data(16) = previous_status_value
            o_new_record_data(17) = prefix_string
            o_new_record_data(18) = postfix_string
            o_new_record_data(19) = device_mfg_name
            o_new_record_data(20) = device_mfg_id
            o_new_record_data(21) = device_mfg_product_type
            o_new_record_data(22) = device_mfg_product_id
            o_new_record_data(23) = node_customer_category
            o_new_record_data(24) = node_allow_remote_control
            o_new_record_data(25) = device_image_filename
            o_new_record_data(26) = category_image_filename
            o_new_record_data(27) = node_system_category
            o_new_record_data(28) = userid
            o_new_record_data(29) = password
            o_new_record_data(30) = zwave_interview_status
            o_new_record_data(31) = dashboard_value_display
            o_new_record_data(32) = web_url
            o_new_record_data(33) = placeholder3
            o_new_record_data(34) = node_active_alert
            o_new_record_data(35) = index_string
            o_new_record_data(36) = cloud_update_flag
            o_new_record_data(37) = offline_flag
            o_new_record_data(38) = send_alert
            o_new_record_data(39) = pending_command
            o_new_record_data(40) = default_value
            o_new_record_data(41) = command_set_parameter_1
            o_new_record_data(42) = command_set_parameter_2
            o_new_record_data(43) = command_set_parameter_3
            o_new_record_data(44) = command_set_parameter_4
            o_new_record_data(45) = command_set_parameter_5
            o_new_record_data(46) = access_token
            o_new_record_data(47) = mfg_make
            o_new_record_data(48) = mfg_model
            o_new_record_data(49) = unique_id
            o_new_record_data(50) = category_enabled
            o_new_record_data(51) = device_enabled
            o_new_record_data(52) = motion_sensitivity
            o_new_record_data(53) = instance_id
            o_new_record_data(54) = scan_delay
            o_new_record_data(55) = pre_search_value
            o_new_record_data(56) = post_search_value
            o_new_record_data(57) = number_value
            o_new_record_data(58) = system_type
            o_new_record_data(59) = record_status_data
            o_new_record_data(60) = record_other_data

            frm_Data.o_node_list.Rows.Add(o_new_record_data)
        Catch ex As Exception
            log("", ApiClient.StringTable.GetString(22047) + ex.ToString)
        End Try
    End Sub
    Public Shared Function get_device_image(ByVal mfg, model)
        Dim XML_FILE As String

        For i = 0 To frm_Data.o_device_specification.Rows.Count - 1 Step 1
            If frm_Data.o_device_specification(0, i).Value <> "" Then
                If mfg = frm_Data.o_device_specification(0, i).Value Then
                    If model = frm_Data.o_device_specification(1, i).Value Then
                        XML_FILE = APPLICATION_XML_FILE_PATH & ApiClient.StringTable.GetString(21992) & frm_Data.o_device_specification(32, i).Value
                    End If
                End If
            End If
        Next

        Return XML_FILE

    End Function
    Public Shared Sub read_webserver_xml(ByRef root_folder, ByRef ip_address, ByRef port)

        'LOADS INTERNAL WEB SERVER vars

        Dim doc As XmlDocument
        Dim nl As XmlNodeList
        Dim nd As XmlNode
        Dim i As Integer

        Dim XML_FILE As String = ApiClient.StringTable.GetString(22106)

        Try
            doc = New XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(APPLICATION_XML_FILE_PATH & "\" & XML_FILE)
            nl = doc.GetElementsByTagName(ApiClient.StringTable.GetString(22141))
            For Each nd In nl
                Select Case nd.NodeType
                    Case XmlNodeType.XmlDeclaration

                    Case Else

                        For i = 0 To nd.ChildNodes.Count - 1
                            If nd.ChildNodes.Item(i).Name.ToString = "dalnenor_web_root_folder" Then
                                root_folder = nd.ChildNodes.Item(i).InnerText
                            End If
                            If nd.ChildNodes.Item(i).Name.ToString = "dalnenor_web_ip_address" Then
                                ip_address = nd.ChildNodes.Item(i).InnerText
                            End If
                            If nd.ChildNodes.Item(i).Name.ToString = "dalnenor_web_ip_port" Then
                                port = nd.ChildNodes.Item(i).InnerText
                            End If
                        Next
                End Select
            Next

        Catch ex As Exception

        End Try

    End Sub
    Public Shared Sub read_node_commands_xml()

        'LOADS THE DEVICE COMMAND TABLE (PrinoFen.XML) INTO o_node_commands, ONE <COMMAND> A ROW

        Dim doc As XmlDocument
        Dim nl As XmlNodeList
        Dim nd As XmlNode
        Dim i, column As Integer
        Dim COLUMN_NAMES() As String = {"key", "device_type", "make", "model", "class", "mode", "column_06", "column_07", "column_08", "column_09",
                                        "operand_list", "commands", "column_12", "status_options", "prefix", "postfix", "scan_delay", "scan_delay_range", "marker"}

        Try
            doc = New XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(APPLICATION_XML_FILE_PATH & "\PrinoFen.XML")
            frm_Data.o_node_commands.Rows.Clear()
            nl = doc.GetElementsByTagName("COMMAND")
            For Each nd In nl
                Dim row(COLUMN_NAMES.Length - 1) As String
                For i = 0 To nd.ChildNodes.Count - 1
                    column = Array.IndexOf(COLUMN_NAMES, nd.ChildNodes.Item(i).Name.ToString)
                    If column > -1 Then row(column) = nd.ChildNodes.Item(i).InnerText
                Next
                If row(0) <> "" Then frm_Data.o_node_commands.Rows.Add(row)
            Next

        Catch ex As Exception
            log("", "read_node_commands_xml: " & ex.Message)
        End Try

    End Sub
    Public Shared Sub save_webserver_xml(ByVal www_folder, ByVal www_ip, ByVal www_port)

        'SAVES WEB SERVER VARS
        Dim XML_FILE As String = ApiClient.StringTable.GetString(22106)
        Try
            Dim writer As New XmlTextWriter(APPLICATION_XML_FILE_PATH & "\" & XML_FILE, Nothing)
            writer.Indentation = 2
            writer.Formatting = Formatting.Indented
            writer.WriteStartDocument()
            writer.WriteStartElement("root")
            writer.WriteStartAttribute("readme")
            writer.WriteString("this file is machine generated ... DO NOT EDIT .. DO NOT DELETE")
            writer.WriteEndAttribute()
            writer.WriteStartElement(ApiClient.StringTable.GetString(22141))
            writer.WriteElementString("dalnenor_web_root_folder", www_folder)
            writer.WriteElementString("dalnenor_web_ip_address", www_ip)
            writer.WriteElementString("dalnenor_web_ip_port", www_port)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
        Catch ex As Exception
            log("", ApiClient.StringTable.GetString(22254))
            Threading.Thread.Sleep(500)
        End Try

    End Sub
    Public Shared Function generate_device_name(ByVal device_name As String, ByVal node_name As String)

        If device_name <> node_name And node_name <> "" Then
            Return device_name & " - " & node_name
        Else
            Return device_name
        End If
    End Function
    Public Shared Sub OnIdle(ByVal sender As Object, ByRef cancel As Boolean)
        cancel = M_BCANCEL
        If cancel = False Then
            Application.DoEvents()
        End If
    End Sub
    Public Shared Sub OnConnected(ByVal sender As Object, ByRef cancel As Boolean)

    End Sub
    Public Shared Sub OnSendingDataStream(ByVal sender As Object, ByVal sent As Integer, ByVal total As Integer, ByRef cancel As Boolean)
        Try
            Dim percent As Integer = CLng(sent * 100L / total)
            cancel = M_BCANCEL
            Application.DoEvents()
        Catch ex As Exception
            log("", ApiClient.StringTable.GetString(22312) + ex.ToString)
        End Try

    End Sub
    Public Shared Sub OnAuthorized(ByVal sender As Object, ByRef cancel As Boolean)

    End Sub
    Public Shared Sub OnSecuring(ByVal sender As Object, ByRef cancel As Boolean)

    End Sub
    Public Shared Sub log(Optional ByVal log_type = "", Optional ByVal msg = "")
        Dim log_file As String
        Dim fileWriter As System.IO.StreamWriter

        Try
            If InStr(msg, vbCrLf) > 0 Then
                Dim info As String = msg
                msg = info.Substring(0, InStr(info, vbCrLf) - 1)
            End If
            log_file = LOG_FILE_PATH & "\" & My.Application.Info.AssemblyName & ApiClient.StringTable.GetString(22375)
            If Dir(log_file) <> "" Then
                fileWriter = IO.File.AppendText(log_file)
            Else
                fileWriter = IO.File.CreateText(log_file)
            End If

            fileWriter.WriteLine(Now & ApiClient.StringTable.GetString(22392) & log_type & ApiClient.StringTable.GetString(22392) & msg)

            fileWriter.Close()
        Catch ex As Exception

        End Try

    End Sub
    Public Shared Function set_upper_case(ByRef value)

        Try
            value = value.ToString.ToUpper
        Catch ex As Exception

        End Try

        Return value

    End Function
    Public Shared Sub read_message_xml(ByVal fle, ByRef dte, ByRef popup, ByRef msg, ByRef value, ByRef reference_id, ByRef source)

        Dim doc As XmlDocument
        Dim nl As XmlNodeList
        Dim nd As XmlNode
        Dim i As Integer

        If Dir(fle) <> "" Then
            Try
                doc = New XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(fle)
                nl = doc.GetElementsByTagName("message")
                For Each nd In nl
                    Select Case nd.NodeType
                        Case XmlNodeType.XmlDeclaration

                        Case Else
                            dte = "" : msg = ""
                            For i = 0 To nd.ChildNodes.Count - 1
                                If nd.ChildNodes.Item(i).Name.ToString = "date_and_time" Then
                                    dte = nd.ChildNodes.Item(i).InnerText
                                End If
                                If nd.ChildNodes.Item(i).Name.ToString = "reference_id" Then
                                    reference_id = nd.ChildNodes.Item(i).InnerText
                                End If
                                If nd.ChildNodes.Item(i).Name.ToString = "popup" Then
                                    popup = nd.ChildNodes.Item(i).InnerText
                                End If
                                If nd.ChildNodes.Item(i).Name.ToString = "msg" Then
                                    msg = nd.ChildNodes.Item(i).InnerText
                                End If
                                If nd.ChildNodes.Item(i).Name.ToString = "value" Then
                                    value = nd.ChildNodes.Item(i).InnerText
                                End If
                                If nd.ChildNodes.Item(i).Name.ToString = "source" Then
                                    source = nd.ChildNodes.Item(i).InnerText
                                End If
                            Next
                    End Select
                Next
            Catch ex As Exception
                log("", ApiClient.StringTable.GetString(22518))
                Threading.Thread.Sleep(500)
            End Try
        End If

    End Sub
    Public Shared Sub save_message_xml(ByVal reference_id, ByVal popup, ByVal message, ByVal value)

        Dim XML_FILE As String = APPLICATION_XML_FILE_PATH & ApiClient.StringTable.GetString(22575) & Now.Year & _
                                                             Now.Month & _
                                                             Now.Day & _
                                                             Now.Hour & _
                                                             Now.Minute & _
                                                             Now.Second & _
                                                             Now.Millisecond & _
                                                             ApiClient.StringTable.GetString(22594)


        Try


            Dim writer As New XmlTextWriter(XML_FILE, Nothing)
            writer.Indentation = 2
            writer.Formatting = Formatting.Indented
            writer.WriteStartDocument()
            writer.WriteStartElement("msg")
            writer.WriteStartAttribute("readme")
            writer.WriteString("this file is machine generated ... DO NOT EDIT .. DO NOT DELETE")
            writer.WriteEndAttribute()
            writer.WriteStartElement("message")
            writer.WriteElementString("date_and_time", Now)
            writer.WriteElementString("reference_id", reference_id)
            writer.WriteElementString("popup", popup)
            writer.WriteElementString("msg", message)
            writer.WriteElementString("value", value)
            writer.WriteElementString("source", My.Application.Info.AssemblyName)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Close()
        Catch ex As Exception
            log("", ApiClient.StringTable.GetString(22611))
            Threading.Thread.Sleep(500)
        End Try
    End Sub
    Public Shared Function IsProcessRunning(ByVal name As String) As Boolean
        Dim m_process_list As String
        Try
            For Each clsProcess As Process In System.Diagnostics.Process.GetProcesses()
                m_process_list = m_process_list & clsProcess.ToString & vbCrLf
                If clsProcess.ProcessName.ToUpper().IndexOf(name.ToUpper()) > -1 Then
                    Return True
                End If
            Next
            Return False
        Catch

        End Try
    End Function
End Class
