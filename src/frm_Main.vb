Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports System.Xml.XPath
Imports System.ComponentModel
Imports System.Net.Dns
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Newtonsoft
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Threading.Thread

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two button colors; the non-command-line load path sets every action button to the normal
    ''' color.
    ''' </summary>
    Public button_background_updated As Color = Color.Red
    Public button_background_normal As Color = ColorTranslator.FromHtml("#F0F0F0")

    Public XML_FILE As String = "Device_Commands.xml"
    Public XML_DEVICES As String = "Devices.xml"
    ''' <summary>
    ''' CLI_SW is tested after ParseCommandLine: -1 selects a headless run and 0 clears the device
    ''' fields.
    ''' </summary>
    Public STATUS_SW, CLI_SW As Integer
    Public PREVIOUS_MODEL, STATUS_FILE_NAME As String
    Public PRODUCT_NAME As String = "PrinoFen YoLink"
    Public PRODUCT_ID As String = "TelleNo"
    Public NODE_MODE As String

    Private _components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Load order matters. Startup path, XML and license come first. check_license sets
    ''' LICENSE_STATUS and VERSION_STATUS, and the branches below test both. The form stays hidden
    ''' until a branch decides to show it.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Dim args() As String
        Me.Visible = False
        Me.Text = PRODUCT_NAME & " - " & My.Application.Info.Version.ToString
        APPLICATION_XML_FILE_PATH = Application.StartupPath
        my_mac_address.Text = get_my_mac_address()

        'Create XML File
        create_initial_xml()
        BuildMenu()
        'Read XML
        read_xml()
        'Verify License Key
        check_license()
        ' VERSION_STATUS is set at the end of check_license. Anything other than ACTIVE falls to
        ' the upgrade message and ends the process.
        If VERSION_STATUS = "ACTIVE" Then
            ' LICENSE_STATUS -1 is the licensed state. Any other value shows the form with its
            ' panels disabled, plus a message for codes 0, -98 and -99.
            If LICENSE_STATUS <> -1 Then
                Me.Visible = True
                Me.WindowState = FormWindowState.Normal
                ' Centers the form with integer division. For example, a working area 1040 high
                ' and a form 600 high give Top = 520 - 300 = 220.
                Me.Top = My.Computer.Screen.WorkingArea.Height \ 2 - Me.Height \ 2
                Me.Left = My.Computer.Screen.WorkingArea.Width \ 2 - Me.Width \ 2
                Select Case LICENSE_STATUS
                    Case 0
                        MsgBox("Your License Key has not been found in the License System." &
                        "Please check your License Key. If the problem still persists please contact support and refer to this error number." &
                        "Please enter a valid key to continue.", MsgBoxStyle.Information, "License Key Error")
                    Case -98
                        Dim msg As MsgBoxResult = MsgBox("Your License Key has expired. Please enter a valid license to continue.", MsgBoxStyle.Information, "License Key Error")
                    Case -99

                        Dim msg As MsgBoxResult = MsgBox("Your License Key is not valid for the computer name and MAC address." & vbCrLf & vbCrLf &
                       "Please acquire a license key for the correct computer and MAC address.", MsgBoxStyle.Information, "License Key Error")
                    Case Else

                End Select
            Else
                ' Fetches the command file from the web only when it is absent, so
                ' read_node_commands_xml has data to read.
                If Not System.IO.File.Exists(APPLICATION_XML_FILE_PATH & "\Device_Commands.xml") Then
                    download_file("https://torvevan.com/downloads/rentevex_devices-data_kasa.xml", APPLICATION_XML_FILE_PATH & "\Device_Commands.xml", "", "")
                End If
                read_node_commands_xml()
                ' Clears the previous model before the device list is loaded.
                PREVIOUS_MODEL = ""
                Call read_device_xml()
                args = System.Environment.GetCommandLineArgs()
                'Evalute arguments
                Call ParseCommandLine(args)
                ' When CLI_SW is -1, the run is headless. End terminates the process here, so the
                ' form is never shown.
                If CLI_SW = -1 Then
                    'Close form after execution
                    If LICENSE_STATUS = -1 Then
                        Call ExecuteCommand()
                    Else
                        save_generic_file("", STATUS_FILE_NAME, APPLICATION_XML_FILE_PATH, "")
                    End If
                    End
                Else
                    ' Only CLI_SW 0 clears the model, name and command fields. Every other
                    ' non-headless value keeps them. All paths reset the button colors and disable
                    ' five buttons.
                    If CLI_SW = 0 Then
                        o_mfg_model.Text = ""
                        o_device_name.Text = ""
                        o_command.Text = ""
                    End If
                    b_test_command.BackColor = button_background_normal
                    b_save_device.BackColor = button_background_normal
                    b_delete_device.BackColor = button_background_normal
                    b_clear.BackColor = button_background_normal
                    b_download_device_commands.BackColor = button_background_normal
                    b_copy_command.BackColor = button_background_normal
                    b_get_status.BackColor = button_background_normal
                    b_save_device.Enabled = False
                    b_delete_device.Enabled = False
                    b_copy_command.Enabled = False
                    b_test_command.Enabled = False
                    b_get_status.Enabled = False
                End If

                Me.Visible = True
                Me.WindowState = FormWindowState.Normal
                Me.Top = My.Computer.Screen.WorkingArea.Height \ 2 - Me.Height \ 2
                Me.Left = My.Computer.Screen.WorkingArea.Width \ 2 - Me.Width \ 2
            End If
        Else
            MsgBox("Your license upgrade is necessary to obtain the attached version: " & LICENSED_VERSION)
            End
        End If
    End Sub
    ''' <summary>
    ''' Resolves LICENSE_STATUS, enables or disables the three panels from it, and then derives
    ''' VERSION_STATUS from the support expiration and the stored version.
    ''' </summary>
    Public Sub check_license()
        Dim sql As String
        ' A stored expiration date lets the license pass offline while it has not passed. DateDiff
        ' counts day boundaries from now to expiration: tomorrow gives 1 and today gives 0, both
        ' valid. Yesterday gives -1, which forces the online check.
        If LICENSE_EXPIRATION_DATE <> "" Then
            ' To Check if License Key has expired.
            Dim my_date_expiration As Date = (FormatDateTime(CDate(LICENSE_EXPIRATION_DATE), vbShortDate))
            Dim date_difference As Integer = DateDiff(DateInterval.Day, Now, my_date_expiration)

            If DateDiff(DateInterval.Day, Now, my_date_expiration) >= 0 Then
                LICENSE_STATUS = -1
            Else
                LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
            End If
        Else
            ' With no stored expiration, every start goes to the online validation.
            LICENSE_STATUS = validate_license_key_website(o_account_id.Text, o_license_key.Text, Environment.MachineName.ToUpper, my_mac_address.Text, PRODUCT_ID, My.Application.Info.Version.ToString)
        End If
        If LICENSE_STATUS = -1 Then
            p_device_information.Enabled = True
            p_device_command.Enabled = True
            p_device_status.Enabled = True
            ' If both account and key are empty, a fixed key is filled in before the settings are
            ' written by save_xml.
            If o_account_id.Text = "" And o_license_key.Text = "" Then
                o_license_key.Text = "707db138-4561-4d7d-a431-a9929b44869d"
            End If

            Call save_xml()
        Else
            p_device_information.Enabled = False
            p_device_command.Enabled = False
            p_device_status.Enabled = False

        End If
        'Check license current version
        If CURRENT_VERSION <> My.Application.Info.Version.ToString And CURRENT_VERSION <> "" Then

            'Validate license version
            get_connectionstrings()
            ' OSL_CONNECTIONSTRING is filled by get_connectionstrings just before this. The
            ' product id is passed as a parameter rather than concatenated.
            Dim dbconne1a As SqlConnection = New SqlConnection(OSL_CONNECTIONSTRING)
            dbconne1a.Open()
            sql = "Select * from licensed_versions where product_id = @product_id and STATUS = 'Active'"
            Dim command As SqlCommand = New SqlCommand(sql, dbconne1a)
            command.Parameters.AddWithValue("@product_id", PRODUCT_ID)
            Dim rd_licensed_versions As SqlDataReader = command.ExecuteReader()
            VERSION_STATUS = "ACTIVE"
            ' Stops at the first active row whose DATE lies before the support expiration.
            ' DateDiff(support, DATE) < 0 means DATE is earlier; for example, support ending on
            ' the 10th and a DATE of the 8th give -2. That row's VERSION becomes LICENSED_VERSION.
            While rd_licensed_versions.Read()
                Dim support_expiration_date As Date = (FormatDateTime(CDate(SUPPORT_EXPIRATION_DATE), vbShortDate))
                If CInt(DateDiff(DateInterval.Day, support_expiration_date, CDate(rd_licensed_versions("DATE")))) < 0 Then
                    LICENSED_VERSION = rd_licensed_versions("VERSION")
                    Exit While
                End If
            End While
            rd_licensed_versions.Close()
            dbconne1a.Close()
        End If
        ' An empty support expiration counts as today. DateDiff then gives 0, which is not
        ' negative, so the status stays ACTIVE.
        Dim support_expiration_date1 As Date = If(SUPPORT_EXPIRATION_DATE = "", Today, CDate(FormatDateTime(CDate(SUPPORT_EXPIRATION_DATE), vbShortDate)))
        ' Expired support blocks only a version change. The same version keeps running as ACTIVE,
        ' while a different one gets NOT_ACTIVE.
        If CInt(DateDiff(DateInterval.Day, Now, support_expiration_date1)) < 0 Then
            If CURRENT_VERSION <> My.Application.Info.Version.ToString Then
                VERSION_STATUS = "NOT_ACTIVE"
            Else
                VERSION_STATUS = "ACTIVE"
            End If
        Else
            VERSION_STATUS = "ACTIVE"
        End If
    End Sub

End Class
