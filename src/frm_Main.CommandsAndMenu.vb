' Drives the main form's command-line and interactive device control, and builds its menu.
' ParseCommandLine fills the form's fields and the STATUS_SW and CLI_SW switches from the
' arguments, and ExecuteCommand then reads them to send one command and to refresh or delete the
' status file. When a device name changes, the device's details are looked up in device_list and
' its commands are loaded into o_command and o_command_list. GetSelectedCommand later maps the
' chosen command name back to its parameter value. The menu handlers and the download button open
' help, dialogs or web pages, or refresh the command definitions after a license check.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Xml
Imports System.IO
Imports System.Management

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first argument is stored as the executable; each later one may set the device name or
    ''' the command. Each later argument also rewrites STATUS_SW, so only the last argument decides
    ''' whether status is refreshed. The value taken is the text between the first and second "=",
    ''' so "NODE=a=b" gives "a".
    ''' </summary>
    Private Sub ParseCommandLine(ByRef COMMAND_LINE_ARRAY() As String)
        Dim TEMP_ARRAY(9) As String

        For I As Integer = 0 To COMMAND_LINE_ARRAY.Length - 1
            If I = 0 Then
                Me.o_exe.Text = COMMAND_LINE_ARRAY(0)
            Else
                If COMMAND_LINE_ARRAY(I).ToUpper.IndexOf("NODE=") > -1 Then
                    TEMP_ARRAY = COMMAND_LINE_ARRAY(I).Split("=")
                    Me.o_device_name.Text = TEMP_ARRAY(1)
                    ' o_class must already be filled before a NODE= argument is read. For example,
                    ' device "Garage Door-1" with class "x" gives "=STATUS_GarageDoor1_xXML=" once
                    ' dashes, spaces and dots (including the one in ".XML") are removed, and it is
                    ' then upper-cased.
                    STATUS_FILE_NAME = "=STATUS_" + Me.o_device_name.Text + "_" + Me.o_class.Text + ".XML="
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace("\STATUS_", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace("-", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(" ", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(".", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace("-", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace("(", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace(")", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.Replace("@", "")
                    STATUS_FILE_NAME = STATUS_FILE_NAME.ToUpper
                End If

                If COMMAND_LINE_ARRAY(I).ToUpper.IndexOf("COMMAND=") > -1 Then
                    TEMP_ARRAY = COMMAND_LINE_ARRAY(I).Split("=")
                    Me.o_command.Text = TEMP_ARRAY(1)
                End If

                If COMMAND_LINE_ARRAY(I).ToUpper.IndexOf("STATUS") > -1 Then
                    STATUS_SW = -1

                Else
                    STATUS_SW = 0
                End If
            End If
        Next

        ' CLI_SW stays -1 only when model, device name, class and serial number are all non-empty.
        ' ExecuteCommand uses it to decide whether to end the process.
        CLI_SW = -1

        If Me.o_mfg_model.Text = "" Then
            CLI_SW = 0
        End If

        If Me.o_device_name.Text = "" Then
            CLI_SW = 0
        End If

        If Me.o_class.Text = "" Then
            CLI_SW = 0
        End If

        If Me.o_serial_number.Text = "" Then
            CLI_SW = 0
        End If
    End Sub
    ''' <summary>
    ''' The parameter is looked up before the model switch. RM2 toggles the device and takes no
    ''' parameter. SP2, SW2 and MS2 send the looked-up parameter. Any other model sends nothing, and
    ''' so does an empty o_command.
    ''' </summary>
    Private Sub ExecuteCommand()
        Dim PASSBACK_DATA As String
        Dim STATUS_MESSAGE As String
        Dim DEVICE_EVENT_DATE_TIME As String
        Dim IS_SUCCESS_SW As String
        Dim PARAMETER_VALUE As String = GetSelectedCommand()

        If Me.o_command.Text <> "" Then
            Select Case Me.o_mfg_model.Text.ToUpper
                Case Is = "RM2"
                    osm_YoLink.toggle_garage_door_controller(Me.o_serial_number.Text, IS_SUCCESS_SW, DEVICE_EVENT_DATE_TIME)

                Case Is = "SP2"
                    osm_YoLink.yolink_device_command(Me.o_serial_number.Text, "Yolink Command", PASSBACK_DATA, DEVICE_EVENT_DATE_TIME, STATUS_MESSAGE, PARAMETER_VALUE)

                Case Is = "SW2"
                    osm_YoLink.yolink_device_command(Me.o_serial_number.Text, "Yolink Command", PASSBACK_DATA, DEVICE_EVENT_DATE_TIME, STATUS_MESSAGE, PARAMETER_VALUE)

                Case Is = "MS2"
                    osm_YoLink.yolink_device_command(Me.o_serial_number.Text, "Yolink Command", PASSBACK_DATA, DEVICE_EVENT_DATE_TIME, STATUS_MESSAGE, PARAMETER_VALUE)

            End Select
        End If

        ' With STATUS_SW set, status is refreshed. Otherwise any status file left for this device
        ' is deleted, using the name ParseCommandLine built.
        If STATUS_SW = -1 Then
            RefreshLicenseAndDeviceStatus()
        Else
            If System.IO.File.Exists(APPLICATION_XML_FILE_PATH + "\STATUS_" + STATUS_FILE_NAME) Then
                Kill(APPLICATION_XML_FILE_PATH + "\STATUS_" + STATUS_FILE_NAME)
            End If
        End If

        ' In command-line mode, End terminates the whole process right after the single command,
        ' so no form stays open.
        If CLI_SW = -1 Then End
    End Sub
    ''' <summary>
    ''' Each device_list entry is "+"-separated, and fields 1 to 4 are the name, identification, MAC
    ''' address and type. The match is case-insensitive and stops at the first hit. When nothing
    ''' matches or the name is empty, the function returns Nothing and the detail fields keep their
    ''' old values.
    ''' </summary>
    Private Function FindDevice(ByVal FIELD_NODE_NAME As String)
        Dim TEMP_ARRAY(9) As String
        Dim RETURN_NODE As String

        If FIELD_NODE_NAME <> "" Then
            For I As Integer = 0 To Me.device_list.Items.Count - 1
                TEMP_ARRAY = Me.device_list.Items(I).Split("+")
                If TEMP_ARRAY(1).ToUpper = FIELD_NODE_NAME.ToUpper Then

                    RETURN_NODE = TEMP_ARRAY(1)
                    Me.o_device_name_hold.Text = TEMP_ARRAY(1)
                    Me.o_device_identification.Text = TEMP_ARRAY(2)
                    Me.o_device_mac_address.Text = TEMP_ARRAY(3)
                    Me.o_device_type.Text = TEMP_ARRAY(4)
                    Exit For
                End If
            Next I
        End If

        Return RETURN_NODE

    End Function
    ''' <summary>
    ''' Matches o_command case-insensitively against the part before "+" in each o_command_list
    ''' entry, and returns the part after it. For example, "on" against "ON+1" gives "1". It returns
    ''' "" when the command is empty or unmatched. A value that itself contains "+" comes back cut
    ''' at that "+".
    ''' </summary>
    Private Function GetSelectedCommand()
        Dim RETURN_VALUE As String
        Dim TEMP_ARRAY(9) As String

        RETURN_VALUE = ""

        For I As Integer = 0 To Me.o_command_list.Items.Count - 1
            TEMP_ARRAY = Me.o_command_list.Items(I).Split("+")
            If TEMP_ARRAY(0) <> "" And Me.o_command.Text <> "" Then
                If TEMP_ARRAY(0).ToUpper = Me.o_command.Text.ToUpper Then
                    RETURN_VALUE = TEMP_ARRAY(1)
                    Exit For
                End If
            End If
        Next I

        Return RETURN_VALUE

    End Function
    ''' <summary>
    ''' Clearing the command fields first keeps commands from the previous device out of the new
    ''' list before it is reloaded for the selected name.
    ''' </summary>
    Private Sub OnDeviceNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.o_command.Text = ""
        Me.o_command.Items.Clear()
        Me.o_command_line.Text = ""
        Me.o_device_status.Text = ""

        FindDevice(Me.o_device_name.Text)

        LoadDeviceCommands()

        Me.b_copy_command.Enabled = True

        Me.b_test_command.Enabled = True

        Me.b_get_status.Enabled = True

    End Sub
    ''' <summary>
    ''' The device match here is case-sensitive and does not stop early, so the last exactly
    ''' matching entry sets the detail fields. Any exception, including a missing command string, is
    ''' swallowed and leaves the lists as they are.
    ''' </summary>
    Private Sub LoadDeviceCommands()
        Dim TEMP_ARRAY(9) As String
        Dim SPARE_ARRAY(9) As String

        Dim NODE_OPERAND_VALUE As String
        Dim NODE_COMMAND_VALUE As String
        Dim NODE_EXTRA_VALUE As String
        Dim GET_ROW_ITEM_STATUS As Integer

        Try
            For I As Integer = 0 To Me.device_list.Items.Count - 1
                TEMP_ARRAY = Me.device_list.Items(I).Split("+")
                If TEMP_ARRAY(1) = Me.o_device_name.Text Then
                    Me.o_device_name_hold.Text = TEMP_ARRAY(1)
                    Me.o_device_identification.Text = TEMP_ARRAY(2)
                    Me.o_device_mac_address.Text = TEMP_ARRAY(3)
                    Me.o_device_type.Text = TEMP_ARRAY(4)

                End If
            Next I


            Me.o_command.Items.Clear()
            Me.o_command_list.Items.Clear()

            ' get_operand_and_commands fills NODE_COMMAND_VALUE for this make, model and class.
            ' The loop below treats it as "~"-separated "name|value" pairs.
            get_operand_and_commands(Me.o_mfg_make.Text, Me.o_mfg_model.Text, Me.o_class.Text, NODE_OPERAND_VALUE, NODE_COMMAND_VALUE, NODE_EXTRA_VALUE)

            SPARE_ARRAY = NODE_COMMAND_VALUE.Split("~")
            For I As Integer = 0 To SPARE_ARRAY.Length - 1
                TEMP_ARRAY = SPARE_ARRAY(I).Split("|")
                ' Pieces that do not have exactly two parts, or whose name is empty, are skipped.
                ' For example, "ON|1~OFF|0~REPORT|x" adds ON and OFF to o_command and "ON+1" and
                ' "OFF+0" to o_command_list. REPORT is dropped.
                If TEMP_ARRAY.Length = 2 Then
                    If TEMP_ARRAY(0) <> "" Then

                        ' UDP-DATA, REPORT and NETCHECK are left out of both lists, whatever their
                        ' case, so they cannot be picked as commands.
                        GET_ROW_ITEM_STATUS = -1
                        If TEMP_ARRAY(0).ToUpper = "UDP-DATA" Then
                            GET_ROW_ITEM_STATUS = 0
                        End If
                        If TEMP_ARRAY(0).ToUpper = "REPORT" Then
                            GET_ROW_ITEM_STATUS = 0
                        End If
                        If TEMP_ARRAY(0).ToUpper = "NETCHECK" Then
                            GET_ROW_ITEM_STATUS = 0
                        End If

                        If GET_ROW_ITEM_STATUS = -1 Then
                            Me.o_command.Items.Add(TEMP_ARRAY(0))
                            Me.o_command_list.Items.Add(TEMP_ARRAY(0) + "+" + TEMP_ARRAY(1))
                        End If
                    End If
                End If
            Next I

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a File menu with Exit and a Help menu with five items. Each item is wired to its
    ''' click handler before the menu is attached to the form. Failures are ignored and leave the
    ''' form without a menu.
    ''' </summary>
    Private Sub BuildMenu()

        Dim mainMenu1 As New MainMenu()
        Dim mnuFile As New MenuItem("&File")
        Dim menuItem1 As New MenuItem()
        Dim mnuHelp As New MenuItem("&Help")
        Dim menuItem2 As New MenuItem()
        Dim menuItem3 As New MenuItem()
        Dim menuItem4 As New MenuItem()
        Dim menuItem5 As New MenuItem()
        Dim menuItem6 As New MenuItem()
        Try
            menuItem1.Text = "E&xit"
            menuItem2.Text = "Activate / License"
            menuItem3.Text = "Online Blog / User Guide"
            menuItem4.Text = "About PrinoFen-YoLink"
            menuItem5.Text = "Check for the latest Release"
            menuItem6.Text = "Help"
            mnuFile.MenuItems.Add(menuItem1)
            mnuHelp.MenuItems.Add(menuItem2)
            mnuHelp.MenuItems.Add(menuItem3)
            mnuHelp.MenuItems.Add(menuItem4)
            mnuHelp.MenuItems.Add(menuItem5)
            mnuHelp.MenuItems.Add(menuItem6)

            mainMenu1.MenuItems.Add(mnuFile)
            mainMenu1.MenuItems.Add(mnuHelp)
            AddHandler menuItem1.Click, AddressOf Me.OnExitClick
            AddHandler menuItem2.Click, AddressOf Me.OnShowLicenseClick
            AddHandler menuItem3.Click, AddressOf Me.OnOnlineBlogClick
            AddHandler menuItem4.Click, AddressOf Me.OnAboutClick
            AddHandler menuItem5.Click, AddressOf Me.OnLatestReleaseClick
            AddHandler menuItem6.Click, AddressOf Me.OnHelpClick
            Me.Menu = mainMenu1
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim MenuName As String = sender.Text.ToString()
            ' Ends the process only when the sender's caption is exactly the Exit item's text.
            If MenuName = "E&xit" Then
                End
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The guide is opened through the shell's file association, so it uses whatever viewer is
        ' registered for PDF. A missing file or viewer is ignored.
        Dim FILE_NAME As String = System.Windows.Forms.Application.StartupPath + "\User-Guide.pdf"

        Try
            Dim pdf_viewer As System.Diagnostics.Process = New System.Diagnostics.Process()
            pdf_viewer.StartInfo.FileName = FILE_NAME
            pdf_viewer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            pdf_viewer.Start()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnAboutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            frm_About.ShowDialog()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub OnOnlineBlogClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Starting a process on a URL hands it to the default browser, and any failure is
            ' ignored.
            System.Diagnostics.Process.Start("https://prinofen-yolink.blogspot.com")


        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnLatestReleaseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            System.Diagnostics.Process.Start("https://prinofen-yolink.blogspot.com/search/label/Latest%20Releases")

        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnShowLicenseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            frm_License.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A stored expiration date that is today or later counts as licensed without going online. A
    ''' past date, or no date at all, sends the account, key, machine name, MAC address, product id
    ''' and version to validate_license_key_website.
    ''' </summary>
    Private Sub DownloadDeviceCommandsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_download_device_commands.Click
        Dim FILE_NAME As String
        Dim CONVERT_LICENSE_EXPIRATION_DATE As Date
        Dim DAYS_UNTIL_TRIAL_EXPIRES As Integer

        If LICENSE_EXPIRATION_DATE <> "" Then
            ' The short-date round trip drops the time of day, so the comparison runs against
            ' midnight of the expiry date.
            CONVERT_LICENSE_EXPIRATION_DATE = CDate(FormatDateTime(CDate(LICENSE_EXPIRATION_DATE), DateFormat.ShortDate))

            DAYS_UNTIL_TRIAL_EXPIRES = CInt(DateDiff(DateInterval.Day, Now(), CONVERT_LICENSE_EXPIRATION_DATE))
            If DateDiff(DateInterval.Day, Now(), CONVERT_LICENSE_EXPIRATION_DATE) >= 0 Then
                LICENSE_STATUS = -1
            Else
                LICENSE_STATUS = validate_license_key_website(Me.o_account_id.Text, Me.o_license_key.Text, System.Environment.MachineName.ToUpper, Me.my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
            End If

        Else
            LICENSE_STATUS = validate_license_key_website(Me.o_account_id.Text, Me.o_license_key.Text, System.Environment.MachineName.ToUpper, Me.my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
        End If
        If LICENSE_STATUS = -1 Then

            ' An environment variable can override the download base address. Otherwise a fixed
            ' base is used, and the XML file name is appended to either one.
            FILE_NAME = If(Environment.GetEnvironmentVariable("TELLENO_DOWNLOADS_URI"), "https://torvevan.com/downloads/") & "PrinoFen.XML"
            download_file(FILE_NAME,
                                APPLICATION_XML_FILE_PATH + "\PrinoFen.XML",
                                "",
                                "")
            ' The downloaded file overwrites the local copy first, and only then are the node
            ' commands re-read from it, so new definitions take effect without a restart.
            read_node_commands_xml()

            MsgBox("Device Commands updated.", vbOKOnly Or MsgBoxStyle.Information, "PrinoFen - YoLink Device Command Update")
            Exit Sub

        End If

        ' Reached only when the license check did not return -1. The result of the message box is
        ' not used.
        Dim msgStatusInformation As MsgBoxResult = MsgBox("Device commands not updated, your license has expired. To extend your license expiration an additional year terminate PrinoFen-Yolink and then restart the PrinoFen-YoLink application. This will run an automatic weekly background process that will extend your license period from Amazon.  ", MsgBoxStyle.Information, "PrinoFen - YoLink Device Command Update")

    End Sub

End Class
