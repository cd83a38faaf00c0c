' Keeps account, license and version settings in an XML file under APPLICATION_XML_FILE_PATH,
' encrypting every value with RijndaelSimple when saving and decrypting it into form controls and
' shared fields when loading. create_initial_xml writes an empty xml_config/options skeleton only
' when the file is missing, so read_xml always has a file to load, and save_xml rewrites the whole
' file from the current state. The rest of the code builds a command line that re-runs this
' executable with --node and --command arguments for the chosen device. That line is copied to the
' clipboard only after a license check, which uses the stored expiration date or validation
' through the website.
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Xml

Partial Public Class frm_Main
    Inherits Form

    ''' <summary>
    ''' Matches the children of each "options" element by name, so their order does not matter.
    ''' Unknown children such as the script elements are ignored, and a missing element leaves its
    ''' target unchanged. Decryption uses the same passphrase, salt, hash, iteration, IV and key
    ''' size values as save_xml, so changing any of them makes existing files unreadable.
    ''' </summary>
    Public Sub read_xml()
        Const SOURCE_PROCEDURE As String = "read_xml"
        Const SOURCE_TYPE As String = "application"

        Dim array(99) As String

        Try
            Dim xmlDoc As New XmlDocument()
            Dim xNodelst As XmlNodeList

            ' With no resolver, the document cannot fetch external DTDs or entities while loading.
            xmlDoc.XmlResolver = Nothing
            ' A missing or malformed file, or a failed decrypt, jumps to the empty catch, so any
            ' values already assigned stay and the rest are skipped, including the UUID fallback
            ' below.
            xmlDoc.Load(APPLICATION_XML_FILE_PATH & "\" & XML_FILE)

            xNodelst = xmlDoc.GetElementsByTagName("options")
            For Each xNode As XmlNode In xNodelst
                If xNode.NodeType = XmlNodeType.XmlDeclaration Then Continue For
                For i = 0 To xNode.ChildNodes.Count - 1
                    If xNode.ChildNodes.Item(i).Name.ToString = "ACCOUNT_ID" Then
                        Select Case True
                            Case xNode.ChildNodes.Item(i).Name.ToString = "ACCOUNT_ID"
                                o_account_id.Text = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                        End Select
                    End If

                    If xNode.ChildNodes.Item(i).Name.ToString = "LICENSE_KEY" Then
                        Select Case True
                            Case xNode.ChildNodes.Item(i).Name.ToString = "LICENSE_KEY"
                                o_license_key.Text = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                        End Select
                    End If

                    If xNode.ChildNodes.Item(i).Name.ToString = "UUID" Then
                        o_uuid.Text = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                    End If

                    If xNode.ChildNodes.Item(i).Name.ToString = "LICENSE_EXPIRATION_DATE" Then
                        ' The expiration date is kept as decrypted text and is only parsed later,
                        ' in CheckLicenseAndCopyCommand.
                        LICENSE_EXPIRATION_DATE = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                    End If

                    If xNode.ChildNodes.Item(i).Name.ToString = "SUPPORT_EXPIRATION_DATE" Then
                        SUPPORT_EXPIRATION_DATE = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                    End If

                    If xNode.ChildNodes.Item(i).Name.ToString = "CURRENT_VERSION" Then
                        CURRENT_VERSION = RijndaelSimple.Decrypt(xNode.ChildNodes.Item(i).InnerText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
                    End If
                Next
            Next

            ' When no UUID was stored, or it decrypted to empty text, it is fetched through
            ' WebPageScraper instead.
            If o_uuid.Text = "" Then
                o_uuid.Text = WebPageScraper.get_page_value("", "", "", 0, "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the file from scratch on each save, so the element order here sets the file layout,
    ''' while read_xml matches by name. Passing Nothing as the encoding makes XmlTextWriter write
    ''' UTF-8.
    ''' </summary>
    Public Sub save_xml()
        Const SOURCE_PROCEDURE As String = "save_xml"
        Const SOURCE_TYPE As String = "application"

        Dim writer As XmlTextWriter = Nothing
        Try
            writer = New XmlTextWriter(APPLICATION_XML_FILE_PATH & "\" & XML_FILE, Nothing) 'ENCRYPTING
            writer.Indentation = 2
            writer.Formatting = Formatting.Indented
            writer.WriteStartDocument()
            writer.WriteStartElement("xml_config")
            writer.WriteStartElement("options")
            writer.WriteElementString("ACCOUNT_ID", RijndaelSimple.Encrypt(o_account_id.Text, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))

            'ENCRYPTING

            If o_license_key.Text <> "NULL" Then
                ' A license key shown as the literal text "NULL" is stored as an encrypted empty
                ' string instead.
                writer.WriteElementString("LICENSE_KEY", RijndaelSimple.Encrypt(o_license_key.Text, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            Else
                writer.WriteElementString("LICENSE_KEY", RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            End If

            writer.WriteElementString("UUID", RijndaelSimple.Encrypt(o_uuid.Text, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            ' Both script elements are always written as encrypted empty strings, and read_xml
            ' never reads them back.
            writer.WriteElementString("ACTIVE_SCRIPT_FILENAME", RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            writer.WriteElementString("ACTIVE_SCRIPT_FILE_CONTENTS", RijndaelSimple.Encrypt("", passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING

            writer.WriteElementString("LICENSE_EXPIRATION_DATE", RijndaelSimple.Encrypt(LICENSE_EXPIRATION_DATE, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            writer.WriteElementString("SUPPORT_EXPIRATION_DATE", RijndaelSimple.Encrypt(SUPPORT_EXPIRATION_DATE, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING
            ' Stamps the file with the running assembly's version rather than the CURRENT_VERSION
            ' value loaded earlier, so each save records the build that wrote it.
            writer.WriteElementString("CURRENT_VERSION", RijndaelSimple.Encrypt(My.Application.Info.Version.ToString, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize))   'ENCRYPTING

            ' The first call closes options, the second closes xml_config, then WriteEndDocument
            ' finishes the document.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()

            writer.Close()
        Catch ex As Exception
            ' A failed save still closes the settings file, so it is not left open.
            If writer IsNot Nothing Then writer.Close()
            ' The half-second pause runs after the failure is logged, before control returns to
            ' the caller.
            log("", "encryption error - re-entry is required after opening and closing the SSM settings window.") : Threading.Thread.Sleep(500)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the save button and gives it the button_background_updated color so pending changes
    ''' are visible. It does exactly the same as EnableSaveButtonOnChange.
    ''' </summary>
    Private Sub EnableSaveButton(sender As Object, e As EventArgs)
        b_save_device.Enabled = True
        b_save_device.BackColor = button_background_updated
    End Sub

    Private Sub EnableSaveButtonOnChange(sender As Object, e As EventArgs)
        b_save_device.Enabled = True
        b_save_device.BackColor = button_background_updated
    End Sub

    ''' <summary>
    ''' Dir returns an empty string when no file matches, so the skeleton is written only when the
    ''' file is absent and an existing file is never overwritten. Because the skeleton's options
    ''' element is empty, read_xml decrypts nothing from it and goes on to fetch a UUID.
    ''' </summary>
    Public Sub create_initial_xml()
        Const SOURCE_PROCEDURE As String = "create_initial_xml"
        Const SOURCE_TYPE As String = "application"

        Try
            If Dir(APPLICATION_XML_FILE_PATH & "\" & XML_FILE, vbNormal) = "" Then
                Dim writer As XmlTextWriter = New XmlTextWriter(APPLICATION_XML_FILE_PATH & "\" & XML_FILE, Nothing)
                writer.Indentation = 2
                writer.Formatting = Formatting.Indented
                writer.WriteStartDocument()
                writer.WriteStartElement("xml_config")
                writer.WriteStartElement("options")

                ' Closes options only; WriteEndDocument then closes the still-open xml_config.
                writer.WriteEndElement()
                writer.WriteEndDocument()

                writer.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the old line and status before rebuilding, then enables the three buttons even if
    ''' BuildCommandLine leaves the line empty.
    ''' </summary>
    Private Sub ResetCommandControls(sender As Object, e As EventArgs) Handles o_command.SelectedIndexChanged
        o_command_line.Text = ""
        o_device_status.Text = ""
        BuildCommandLine()

        b_copy_command.Enabled = True
        b_test_command.Enabled = True
        b_get_status.Enabled = True
    End Sub

    Private Sub OnCommandTextChanged(sender As Object, e As EventArgs) Handles o_command.TextChanged
        BuildCommandLine()
    End Sub

    ''' <summary>
    ''' Needs class, device name and serial number all non-empty, otherwise it clears the line and
    ''' status. For example, device "SW1" and typed command "reboot" that matches an item "Reboot"
    ''' (the check ignores case) gives "&lt;lowercased exe path&gt;" --node="SW1"
    ''' --command="reboot", using the typed text.
    ''' </summary>
    Private Sub BuildCommandLine()
        Dim command As String = ""

        If o_class.Text <> "" And o_device_name.Text <> "" And o_serial_number.Text <> "" Then
            ' If the typed text matches no item, o_command_line keeps its previous value.
            ' ResetCommandControls clears it first, but OnCommandTextChanged does not.
            If o_command.Text <> "" Then
                For i = 0 To o_command.Items.Count - 1
                    If o_command.Items(i) <> "" Then
                        If o_command.Items(i).ToString.ToUpper = o_command.Text.ToUpper Then
                            command = """" & Process.GetCurrentProcess().MainModule.FileName.ToLower & """"
                            o_command_line.Text = (command & " --node=""" & o_device_name.Text & """ --command=""" & o_command.Text & """")

                        End If
                    End If
                Next
            Else
                ' With no command chosen, the line targets the node only, with no --command
                ' argument.
                command = """" & Process.GetCurrentProcess().MainModule.FileName.ToLower & """"
                o_command_line.Text = (command & " --node=""" & o_device_name.Text & """")
            End If
        Else
            o_command_line.Text = ("")
            o_device_status.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' The check passes without going online while the stored expiration date is today or later.
    ''' Once it is past, or when no date is stored, validate_license_key_website decides. For
    ''' example, a date five days ahead gives a positive DateDiff and passes, and one five days ago
    ''' gives a negative count and goes to the website.
    ''' </summary>
    Private Sub CheckLicenseAndCopyCommand(sender As Object, e As EventArgs) Handles b_copy_command.Click
        If o_command_line.Text <> "" Then
            Dim license_expiration As Date

            If LICENSE_EXPIRATION_DATE <> "" Then
                ' The stored text has to be readable as a date, because it is converted to Date
                ' for FormatDateTime and the short-date result is converted back.
                license_expiration = FormatDateTime(LICENSE_EXPIRATION_DATE, vbShortDate)

                Dim days_left As Integer = DateDiff(DateInterval.Day, Now, license_expiration)

                If DateDiff(DateInterval.Day, Now, license_expiration) >= 0 Then
                    LICENSE_STATUS = True
                Else
                    ' The website check sends the account ID, license key, upper-cased machine
                    ' name, MAC address text, product ID and running version.
                    LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
                End If
            Else
                LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
            End If

            ' LICENSE_STATUS is a shared field, so the result of this check also stays set for
            ' other code that reads it.
            Select Case True
                Case LICENSE_STATUS = True
                    Clipboard.SetText(o_command_line.Text)
                    MsgBox("The batch command has been copied to your clipboard." &
                        "" & vbNewLine &
                        "" & vbNewLine &
                        "You really should paste into notepad and save as a .BAT file. Using the batch file for future execution instead of pasting into command prompt will save you time.", MsgBoxStyle.Information, "SSM")
                Case Else
                    MsgBox("You need to create an account first/validate your account information.  Go back to the SSM Settings page and save your account detail(s)/account search.", MsgBoxStyle.Information, "SSM")
            End Select
        Else
            MsgBox("No command line created.", MsgBoxStyle.Information, "SSM")
        End If
    End Sub

    ''' <summary>
    ''' When CLI_SW is False, clears the dependent controls and marks the save button. It then adds
    ''' column 4 of every frm_Data.o_node_commands row whose columns 2 and 3 match make and model,
    ''' skipping rows with an empty column 0. Repeated classes are added again, and
    ''' o_mfg_model_selected ends up with column 1 of the last matching row.
    ''' </summary>
    Private Sub LoadDeviceClasses(sender As Object, e As EventArgs) Handles o_mfg_model.SelectedIndexChanged
        If CLI_SW = False Then
            Cursor = Cursors.WaitCursor

            b_save_device.Enabled = True
            b_save_device.BackColor = button_background_updated

            o_class.Items.Clear()

            o_class.Text = ""
            o_serial_number.Text = ""
            o_command.Text = ""
            o_command.Items.Clear()
            o_command_line.Text = ""
            o_device_status.Text = ""
        End If

        For i = 0 To frm_Data.o_node_commands.Rows.Count - 1
            If frm_Data.o_node_commands.Item(0, i).Value <> "" Then
                If frm_Data.o_node_commands.Item(2, i).Value = o_mfg_make.Text Then
                    If frm_Data.o_node_commands.Item(3, i).Value = o_mfg_model.Text Then
                        o_class.Items.Add(frm_Data.o_node_commands.Item(4, i).Value)
                        o_mfg_model_selected.Text = frm_Data.o_node_commands.Item(1, i).Value
                    End If
                End If
            End If
        Next

        ' The default cursor is restored even when CLI_SW skipped setting the wait cursor.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' All of the work is done in RefreshLicenseAndDeviceStatus.
    ''' </summary>
    Private Sub GetStatusClick(sender As Object, e As EventArgs) Handles b_get_status.Click
        RefreshLicenseAndDeviceStatus()
    End Sub
End Class
