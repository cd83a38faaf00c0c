' Writes the user settings held in rows of frm_Data.o_user_config to an indented XML file. Some
' values pass through RijndaelSimple.Encrypt and the rest are written as plain text. A second
' routine copies an XML file in APPLICATION_XML_FILE_PATH to or from a copy with a "lastgood."
' prefix, so a good version can be kept and put back later. A third routine checks a user ID and
' password against length and sameness rules and gathers every broken rule into one message.
Imports System.Threading
Partial Public Class osm_general1
    Public Shared Sub save_configuration_xml(pth As String)
        Dim file_name As String = "saved_configuration.xml"
        If LOG_LEVEL = "TRACE" Then log("", "save_configuration_xml")
        Dim writer As System.Xml.XmlTextWriter = Nothing
        Try
            ' The file is created at pth\saved_configuration.xml and replaces any file already
            ' there; passing Nothing for the encoding makes the writer use UTF-8.
            writer = New System.Xml.XmlTextWriter(pth & "\" & file_name, Nothing)
            writer.Indentation = 2
            writer.Formatting = System.Xml.Formatting.Indented
            writer.WriteStartDocument()
            writer.WriteStartElement("configuration")
            writer.WriteStartAttribute("version")
            writer.WriteString(XML_VERSION)
            writer.WriteEndAttribute()

            writer.WriteStartElement("user_config")

            ' Each element takes column 0 of one fixed row of o_user_config. Rows 2, 8 to 10, 12,
            ' 13, 24 and 26 are never saved, and moving a setting to another row changes which
            ' value lands under a tag.
            writer.WriteElementString("changed", frm_Data.o_user_config(0, 0).Value)
            ' Every encrypted field uses the same pass phrase, salt, hash, iteration count, init
            ' vector and key size. Changing any of these leaves values written earlier unreadable.
            '--- pw 
            writer.WriteElementString("a09", RijndaelSimple.Encrypt(frm_Data.o_user_config(1, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("use_gps", frm_Data.o_user_config(3, 0).Value)
            If frm_Data.o_user_config(3, 0).Value.Trim = "TRACE" Then log("", "not using gps")
            writer.WriteElementString("com_port", RijndaelSimple.Encrypt(frm_Data.o_user_config(4, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("use_load_bitmap", frm_Data.o_user_config(5, 0).Value)
            writer.WriteElementString("split_bitmap_drive_letter", RijndaelSimple.Encrypt(frm_Data.o_user_config(6, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("bitmap_name", RijndaelSimple.Encrypt(frm_Data.o_user_config(7, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("unit_type", frm_Data.o_user_config(11, 0).Value)
            writer.WriteElementString("splitting_method", RijndaelSimple.Encrypt(frm_Data.o_user_config(14, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("post_processing_method", frm_Data.o_user_config(15, 0).Value)
            writer.WriteElementString("esp_type", frm_Data.o_user_config(16, 0).Value)
            writer.WriteElementString("wifi_mode", frm_Data.o_user_config(17, 0).Value)
            writer.WriteElementString("access_point_mode", frm_Data.o_user_config(18, 0).Value)
            writer.WriteElementString("access_point_infrastructure", frm_Data.o_user_config(19, 0).Value)
            writer.WriteElementString("allow_innbf87o_user_config", frm_Data.o_user_config(20, 0).Value)
            writer.WriteElementString("encrypt_network", frm_Data.o_user_config(21, 0).Value)
            writer.WriteElementString("ESP_SLAVE_grbl_post_processing", frm_Data.o_user_config(22, 0).Value) ' ESP_SLAVE_grbl_post_processing
            writer.WriteElementString("special_reset", frm_Data.o_user_config(23, 0).Value)
            writer.WriteElementString("external_split", frm_Data.o_user_config(25, 0).Value)
            writer.WriteElementString("thc_connection", frm_Data.o_user_config(27, 0).Value)
            writer.WriteElementString("lifter_direction", frm_Data.o_user_config(28, 0).Value)
            writer.WriteElementString("xy_axis_speed", frm_Data.o_user_config(29, 0).Value)
            writer.WriteElementString("z_axis_speed", frm_Data.o_user_config(30, 0).Value)

            writer.WriteElementString("config_start_up_file", RijndaelSimple.Encrypt(frm_Data.o_user_config(31, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("com_startup_script", RijndaelSimple.Encrypt(frm_Data.o_user_config(32, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("com_shutdown_script", RijndaelSimple.Encrypt(frm_Data.o_user_config(33, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("esp_slave_grbl_start_nologo", RijndaelSimple.Encrypt(frm_Data.o_user_config(34, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("esp_slave_grbl_start_version", RijndaelSimple.Encrypt(frm_Data.o_user_config(35, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))

            writer.WriteElementString("gcode_max_line_buffer_size", RijndaelSimple.Encrypt(frm_Data.o_user_config(36, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("com_receive_timeout", RijndaelSimple.Encrypt(frm_Data.o_user_config(37, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("routing_channel", frm_Data.o_user_config(38, 0).Value)
            writer.WriteElementString("jog_cancel_pause", RijndaelSimple.Encrypt(frm_Data.o_user_config(39, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            writer.WriteElementString("auto_lift_feedback", RijndaelSimple.Encrypt(frm_Data.o_user_config(40, 0).Value, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))
            ' This closes user_config and the next WriteEndElement closes configuration, so the
            ' two must stay in this order for the nesting to be right.
            writer.WriteEndElement()

            writer.WriteEndElement()
            writer.WriteEndDocument()
            ' Close flushes the buffered XML to disk; until it runs, the file on disk may be
            ' incomplete.
            writer.Close()
        Catch ex As Exception
            ' A failed write still closes the file, so it is not left open.
            If writer IsNot Nothing Then writer.Close()
            log("", "unable to write configuration file")
            ' A failure is only logged and followed by a half-second pause, so the caller gets no
            ' sign that the file was not written.
            Thread.Sleep(500)
        End Try
        If LOG_LEVEL = "TRACE" Then log("", "exit save_configuration_xml")
    End Sub
    ''' <summary>
    ''' restores last good saved file
    ''' or saves last good file
    ''' </summary>
    ''' <returns> -1 = copied a file, 0 = did nothing</returns>
    Public Shared Function last_good_xml(cmd As String, fle As String)
        ' The function has no As clause, so this Integer is returned as Object.
        Dim retval As Integer
        Try
            retval = 0
            Dim live_file As String = APPLICATION_XML_FILE_PATH & "\" & fle

            ' For fle = "settings.xml", the copy is
            ' APPLICATION_XML_FILE_PATH\lastgood.settings.xml, in the same folder as the live
            ' file.
            Dim last_good_file As String = APPLICATION_XML_FILE_PATH & "\" & "lastgood."
            last_good_file = last_good_file & fle

            Select Case cmd
                Case "save_last_good"
                    ' Dir returns an empty string when no file matches, so a missing source copies
                    ' nothing and leaves retval at 0.
                    If Dir(live_file) <> "" Then
                        FileCopy(live_file, last_good_file)
                        retval = -1
                    End If

                Case "restore_last_good"
                    If Dir(last_good_file) <> "" Then
                        FileCopy(last_good_file, live_file)
                        retval = -1
                    End If

            End Select
        Catch ex As Exception

        End Try

        ' Any exception, such as a failed copy, is swallowed. A result of 0 therefore covers
        ' errors, missing files and any cmd other than the two named ones.
        Return retval
    End Function
    ''' <summary>
    ''' Returns -1, which is True converted to Integer, when every rule passes and 0 otherwise.
    ''' result is cleared first and then gets one line per broken rule, each ending in vbCrLf.
    ''' userid and password must not be Nothing, since Length is read before the empty checks. An
    ''' empty user ID breaks both the length rule and the empty rule, so it adds two lines.
    ''' </summary>
    Public Shared Function check_credentials(userid As String, password As String, ByRef result As String)
        result = ""
        Dim retval As Integer = True
        If userid.Length < 6 Then
            retval = False
            result = result & "Userid must be minimum of 6 characters." & vbCrLf
        End If
        If userid = "" Then
            retval = False
            result = result & "No user ID provided." & vbCrLf
        End If
        If password.Length < 6 Then
            retval = False
            result = result & "Password must be minimum of 6 characters." & vbCrLf
        End If
        If password = "" Then
            retval = False
            result = result & "No password provided." & vbCrLf
        End If
        ' Equal values fail here even when both are long enough: "abcdef" and "abcdef" return 0,
        ' and only this line is added to result.
        If userid = password Then
            retval = False
            result = result & "User and password are the same." & vbCrLf
        End If
        Return retval
    End Function

End Class
