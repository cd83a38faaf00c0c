''' <summary>
''' Behind the licence, with the YoLink cloud stand-in running: TEST, Get Status and the command
''' line.
''' </summary>
Public Class CommandRunTests
    ''' <summary>
    ''' Class is set before command because choosing a class is what fills the command list (see the
    ''' command table tests), so the command item must be there before it can be selected.
    ''' </summary>
    Private Shared Sub PickDevice(ByVal main As frm_Main, ByVal name As String, ByVal model As String, ByVal serial As String, ByVal deviceClass As String, ByVal command As String)
        main.o_mfg_model.Text = model
        main.o_device_name.Text = name
        main.o_serial_number.Text = serial
        main.o_class.SelectedItem = deviceClass
        main.o_command.SelectedItem = command
    End Sub

    <Fact>
    Public Sub TestRunsTheCommandAndWritesTheStatusFile()
        ' The status file name is a hyphen, the upper-cased name, a hyphen, the upper-cased class
        ' and ".XML". For example, "Door" with "Garage Door Opener" gives "-DOOR-GARAGE DOOR
        ' OPENER.XML".
        Dim statusFile As String = Path.Combine(Application.StartupPath, "-DOOR-GARAGE DOOR OPENER.XML")
        Dim plugFile As String = Path.Combine(Application.StartupPath, "-PORCH PLUG-SWITCH (BINARY).XML")
        ' Both files are removed first, so the reads at the end prove that this run wrote them.
        File.Delete(statusFile) : File.Delete(plugFile)
        Dim messages = ProgramWindow.Run(
            Sub(main)
                PickDevice(main, "Door", "RM2", "SN-GDC", "Garage Door Opener", "TOGGLE")
                ' Each TEST click on a filled-in device adds one "Check command process" message,
                ' so two devices give the first two expected messages.
                main.b_test_command.PerformClick()
                main.b_clear.PerformClick()
                PickDevice(main, "Porch Plug", "SP2", "SN-PLUG", "Switch (Binary)", "ON")
                main.b_test_command.PerformClick()
                main.b_clear.PerformClick()
                ' PerformClick does nothing on a disabled button, so the button is enabled by hand
                ' after Clear. This lets the click reach the blank command line check.
                main.b_test_command.Enabled = True
                main.b_test_command.PerformClick()
            End Sub)
        Assert.Equal({"Check command process", "Check command process", "Command Line is blank"}, messages)
        ' The file holds the upper-cased device name, a space and entry 36858 of the string table.
        Assert.Equal("DOOR " & ApiClient.StringTable.GetString(36858), File.ReadAllText(statusFile))
        Assert.Equal("PLUG " & ApiClient.StringTable.GetString(36858), File.ReadAllText(plugFile))
    End Sub

    <Fact>
    Public Sub GetStatusShowsTheTablesPrefixAndPostfixAroundTheStatus()
        Dim label As String = "", withoutOptions As String = ""
        ProgramWindow.Run(
            Sub(main)
                PickDevice(main, "Porch Plug", "SP2", "SN-PLUG", "Switch (Binary)", "ON")
                main.b_get_status.PerformClick()
                label = main.o_device_status.Text
                ' Column 3 holds the model, and column 13 is emptied for every SP2 row. The second
                ' Get Status must then show the same text as the first.
                For Each row As DataGridViewRow In Global.TelleNo.My.MyProject.Forms.frm_Data.o_node_commands.Rows
                    If CStr(row.Cells(3).Value) = "SP2" Then row.Cells(13).Value = ""
                Next
                main.b_get_status.PerformClick()
                withoutOptions = main.o_device_status.Text
            End Sub)
        Assert.Equal("PLUG " & ApiClient.StringTable.GetString(36858), label)
        Assert.Equal(label, withoutOptions)
    End Sub

    <Fact>
    Public Sub CommandLineLoadsTheSavedDeviceRunsTheCommandAndWritesTheStatusFile()
        ' In STATUS mode from the command line, the file name is "=STATUS_" followed by the
        ' upper-cased name and class with spaces, brackets and the dot dropped, then "=". For
        ' example, "Porch Plug" with "Switch (Binary)" gives "=STATUS_PORCHPLUG_SWITCHBINARYXML=".
        Dim statusFile As String = Path.Combine(Application.StartupPath, "=STATUS_PORCHPLUG_SWITCHBINARYXML=")
        File.Delete(statusFile)
        Dim parsed As String = ""
        ProgramWindow.Run(
            Sub(main)
                ' The device is saved in one run so that the next run, a fresh start, can load it
                ' by name alone from Devices.xml.
                main.b_clear.PerformClick()
                PickDevice(main, "Porch Plug", "SP2", "SN-PLUG", "Switch (Binary)", "ON")
                main.b_save_device.PerformClick()
            End Sub)
        ProgramWindow.Run(
            Sub(main)
                ' The first argument is the program itself, as on a real command line. --node
                ' names the saved device and STATUS asks for the status file.
                Dim args As String() = {"TelleNo.exe", "--node=Porch Plug", "--command=ON", "STATUS"}
                GetType(frm_Main).GetMethod("ParseCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {args})
                ' Both switches must read -1, which is True in Visual Basic. The model and serial
                ' must come from the saved device, since the arguments give only the name.
                parsed = String.Join("|", main.CLI_SW, main.STATUS_SW, main.o_mfg_model.Text, main.o_serial_number.Text, main.o_command.Text)
                ' ExecuteCommand ends the process in this mode: stop short of that End.
                main.CLI_SW = 0
                GetType(frm_Main).GetMethod("ExecuteCommand", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {})
            End Sub)
        ' Devices.xml is removed before the asserts, so a failing assert does not leave a saved
        ' device behind for other tests.
        File.Delete(Path.Combine(Application.StartupPath, "Devices.xml"))
        Assert.Equal("-1|-1|SP2|SN-PLUG|ON", parsed)
        Assert.Equal("PLUG " & ApiClient.StringTable.GetString(36858), File.ReadAllText(statusFile))
    End Sub
End Class
