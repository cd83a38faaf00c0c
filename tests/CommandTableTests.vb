''' <summary>
''' Behind the licence: the command table PrinoFen.XML and the choices it drives.
''' </summary>
Public Class CommandTableTests
    <Fact>
    Public Sub PickingModelClassAndCommandBuildsTheCommandLine()
        Dim classes, commands As New List(Of Object)
        Dim mode As String = "", line As String = ""
        ProgramWindow.Run(
            Sub(main)
                ' The model list holds "Garage Door Opener". Selecting it fills the class list
                ' with the two classes the table gives for that model.
                main.o_mfg_model.SelectedItem = "Garage Door Opener"
                classes.AddRange(main.o_class.Items.Cast(Of Object))
                main.o_device_name.Text = "Porch Plug"
                main.o_serial_number.Text = "SN-1"
                main.o_class.SelectedItem = "Garage Door Opener"
                ' NODE_MODE is read after the class is chosen, because the class row of the table
                ' is what sets it. Here it is SENSOR.
                mode = main.NODE_MODE
                commands.AddRange(main.o_command.Items.Cast(Of Object))
                main.o_command.SelectedItem = "TOGGLE"
                line = main.o_command_line.Text
            End Sub)
        Assert.Equal({"Garage Door Opener", "Garage Door Sensor"}, classes)
        Assert.Equal("SENSOR", mode)
        Assert.Equal({"TOGGLE"}, commands)
        ' Only the end is checked, because the line starts with the program's own path. Name and
        ' command are each wrapped in double quotes.
        Assert.EndsWith(" --node=""Porch Plug"" --command=""TOGGLE""", line)
    End Sub

    <Fact>
    Public Sub SwitchClassLocksTheCommandsAndSensorClassHidesInternalOnes()
        ' The flag starts as True, so the assert proves that the code disabled the command box.
        Dim switchCommandsEnabled As Boolean = True
        Dim sensorCommands As New List(Of Object)
        ProgramWindow.Run(
            Sub(main)
                ' The model is typed as text here rather than selected. The class choice still
                ' finds the SP2 commands.
                main.o_mfg_model.Text = "SP2"
                main.o_class.SelectedItem = "Switch (Binary)"
                ' This list belongs to the Switch (Binary) class and must be OFF then ON.
                sensorCommands.AddRange(main.o_command.Items.Cast(Of Object))
                main.b_clear.PerformClick()
                main.o_mfg_model.SelectedItem = "Garage Door Opener"
                main.o_class.SelectedItem = "Garage Door Sensor"
                ' Enabled is read after Garage Door Sensor is picked, and the box must be disabled
                ' for that class.
                switchCommandsEnabled = main.o_command.Enabled
            End Sub)
        Assert.False(switchCommandsEnabled)
        Assert.Equal({"OFF", "ON"}, sensorCommands)
    End Sub

    <Fact>
    Public Sub ACommandOfTheSecondDeviceGivesItsOwnValueNotTheFirstDevicesOne()
        ' A folder of its own keeps this table away from the PrinoFen.XML beside the program.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telleno-same-commands")
        Directory.CreateDirectory(folder)
        ' Both rows offer the command ON, but with different values after the bar: "one" for Fan
        ' and "two" for Hub.
        File.WriteAllText(Path.Combine(folder, "PrinoFen.XML"),
            "<NODE_COMMANDS><COMMAND><key>K1</key><make>Yolink</make><model>Fan</model><class>Fan</class><mode>SENSOR</mode><commands>ON|one</commands></COMMAND>" &
            "<COMMAND><key>K2</key><make>Yolink</make><model>Hub</model><class>Hub</class><mode>SENSOR</mode><commands>ON|two</commands></COMMAND></NODE_COMMANDS>")
        Dim value As String = ""
        ProgramWindow.Run(
            Sub(main)
                ' The path must be changed before reading, because read_node_commands_xml takes
                ' the file from APPLICATION_XML_FILE_PATH.
                osm_public_variables.APPLICATION_XML_FILE_PATH = folder
                osm_general1.read_node_commands_xml()
                ' Fan is picked first and then Hub, so Hub is the current device when ON is
                ' chosen.
                For Each model As String In {"Fan", "Hub"}
                    main.o_mfg_model.SelectedItem = model
                    main.o_device_name.Text = model & " Device"
                    main.o_serial_number.Text = "SN-" & model
                    main.o_class.SelectedItem = model
                Next
                main.o_command.SelectedItem = "ON"
                ' GetSelectedCommand is private and is called through reflection. It must give
                ' "two", the value from the Hub row, not the "one" of the first row with the same
                ' command name.
                value = GetType(frm_Main).GetMethod("GetSelectedCommand", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {})
            End Sub)
        Assert.Equal("two", value)
    End Sub

    <Fact>
    Public Sub ReadingTheTableReplacesItsRowsAndSkipsRowsWithoutKey()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "telleno-table")
        Directory.CreateDirectory(folder)
        ' The second row has an empty key and no commands, and it must not reach the grid.
        File.WriteAllText(Path.Combine(folder, "PrinoFen.XML"),
            "<NODE_COMMANDS><COMMAND><key>K1</key><make>Yolink</make><model>Hub</model><class>Hub</class><commands>A|1</commands></COMMAND>" &
            "<COMMAND><key></key><make>Yolink</make><model>Fan</model></COMMAND></NODE_COMMANDS>")
        osm_public_variables.APPLICATION_XML_FILE_PATH = folder
        Dim table As DataGridView = Global.TelleNo.My.MyProject.Forms.frm_Data.o_node_commands
        ' The table is read twice. The second read must replace the rows rather than add to them,
        ' so K1 appears once.
        osm_general1.read_node_commands_xml()
        osm_general1.read_node_commands_xml()
        ' The grid's blank new row is left out so that only real rows are counted.
        Dim keys = table.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value).ToList()
        Assert.Equal({"K1"}, keys)
        ' Column 11 holds the commands text exactly as it stands in the file.
        Assert.Equal("A|1", table.Item(11, 0).Value)
    End Sub
End Class
