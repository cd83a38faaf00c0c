''' <summary>
''' Behind the licence: the saved device list (Devices.xml) and COPY.
''' </summary>
Public Class DeviceListTests
    ''' <summary>
    ''' Gives the device name list as strings, in the order the combo box holds them.
    ''' </summary>
    Private Shared Function Names(ByVal main As frm_Main) As String()
        Return main.o_device_name.Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray()
    End Function

    ''' <summary>
    ''' Clear runs first so that no field from an earlier device goes into the one being saved.
    ''' </summary>
    Private Shared Sub SaveDevice(ByVal main As frm_Main, ByVal name As String, ByVal model As String, ByVal serial As String, ByVal deviceClass As String)
        main.b_clear.PerformClick()
        main.o_mfg_model.SelectedItem = model
        main.o_device_name.Text = name
        main.o_serial_number.Text = serial
        main.o_class.SelectedItem = deviceClass
        main.b_save_device.PerformClick()
    End Sub

    <Fact>
    Public Sub SavedDevicesComeBackAfterARestartAndDeletedOnesDoNot()
        Dim devicesFile As String = Path.Combine(Application.StartupPath, "Devices.xml")
        File.Delete(devicesFile)
        Dim saved, restarted, afterDelete, afterLastDelete As String()
        Dim picked As String = ""
        ProgramWindow.Run(
            Sub(main)
                SaveDevice(main, "Porch Plug", "Garage Door Opener", "SN-1", "Garage Door Opener")
                SaveDevice(main, "Garage Hub", "Hub", "SN-2", "Hub")
                ' Porch Plug was saved first but comes back second, so the list is in alphabetical
                ' order.
                saved = Names(main)
            End Sub)
        Dim stored As String = File.ReadAllText(devicesFile)
        Dim messages = ProgramWindow.Run(
            Sub(main)
                restarted = Names(main)
                main.o_device_name.SelectedItem = "Porch Plug"
                ' Selecting a saved name fills model, class and serial from its entry.
                picked = String.Join("|", main.o_mfg_model.Text, main.o_class.Text, main.o_serial_number.Text)
                ' Each delete shows the confirmation prompt, so two deletes give the two expected
                ' messages.
                main.b_delete_device.PerformClick()
                afterDelete = Names(main)
                main.o_device_name.SelectedItem = "Garage Hub"
                main.b_delete_device.PerformClick()
            End Sub)
        ' A third start finds no devices, so deleting the last one was also written to the file.
        ProgramWindow.Run(Sub(main) afterLastDelete = Names(main))
        Assert.Equal({"Garage Hub", "Porch Plug"}, saved)
        ' The file holds one DEVICE element per device, yet neither the name nor the serial
        ' appears in it as plain text.
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(stored, "<DEVICE>").Count)
        Assert.DoesNotContain("Porch Plug", stored)
        Assert.DoesNotContain("SN-1", stored)
        Assert.Equal({"Garage Hub", "Porch Plug"}, restarted)
        Assert.Equal("Garage Door Opener|Garage Door Opener|SN-1", picked)
        Assert.Equal({"Are you sure you want to delete this device", "Are you sure you want to delete this device"}, messages)
        Assert.Equal({"Garage Hub"}, afterDelete)
        Assert.Empty(afterLastDelete)
    End Sub

    <Fact>
    Public Sub TypingAPickedNameAgainAfterClearLoadsTheDeviceWithItsClass()
        File.Delete(Path.Combine(Application.StartupPath, "Devices.xml"))
        Dim typed As String = ""
        ProgramWindow.Run(
            Sub(main)
                SaveDevice(main, "Garage Hub", "Hub", "SN-2", "Hub")
                ' Clear follows a selection, and typing the same name must load the device again,
                ' class included.
                main.o_device_name.SelectedItem = "Garage Hub"
                main.b_clear.PerformClick()
                main.o_device_name.Text = "Garage Hub"
                typed = String.Join("|", main.o_mfg_model.Text, main.o_class.Text, main.o_serial_number.Text)
            End Sub)
        Assert.Equal("Hub|Hub|SN-2", typed)
    End Sub

    <Fact>
    Public Sub ADeviceFileThatFailsPartwayListsItsFirstDevicesOnce()
        Dim devicesFile As String = Path.Combine(Application.StartupPath, "Devices.xml")
        File.Delete(devicesFile)
        ' It starts empty rather than Nothing, so a run that never sets it still gives a value the
        ' assert can check.
        Dim restarted As String() = {}
        ProgramWindow.Run(Sub(main) SaveDevice(main, "Porch Plug", "Garage Door Opener", "SN-1", "Garage Door Opener"))
        ' An extra DEVICE is added whose name is plain text, not in the stored form, so reading
        ' fails on it. The device read before it must still be listed, and only once.
        File.WriteAllText(devicesFile, File.ReadAllText(devicesFile).Replace("</DEVICES>", "<DEVICE><A_device_name>not encrypted</A_device_name></DEVICE></DEVICES>"))
        ProgramWindow.Run(Sub(main) restarted = Names(main))
        File.Delete(devicesFile)
        Assert.Equal({"Porch Plug"}, restarted)
    End Sub

    <Fact>
    Public Sub SavingWithoutSerialIsRefusedAndClearEmptiesTheFields()
        ' The marker text is not empty, so an empty result proves that the line inside the run
        ' executed.
        Dim fields As String = "not read"
        Dim messages = ProgramWindow.Run(
            Sub(main)
                main.o_mfg_model.SelectedItem = "Hub"
                main.o_device_name.Text = "No Serial"
                main.o_class.SelectedItem = "Hub"
                ' Without a serial the save is refused with a message.
                main.b_save_device.PerformClick()
                main.b_clear.PerformClick()
                ' All five fields are joined, so a single leftover character in any of them fails
                ' the test.
                fields = main.o_device_name.Text & main.o_mfg_model.Text & main.o_class.Text & main.o_serial_number.Text & main.o_command_line.Text
            End Sub)
        Assert.Equal({"Select a device before saving."}, messages)
        Assert.Equal("", fields)
    End Sub

    <Fact>
    Public Sub CopyPutsTheCommandLineOnTheClipboardAndItRunsTheSameDeviceAndCommand()
        Dim line As String = "", clipboard As String = "", device As String = "", command As String = ""
        ProgramWindow.Run(
            Sub(main)
                main.o_mfg_model.SelectedItem = "Garage Door Opener"
                main.o_device_name.Text = "Porch Plug"
                main.o_serial_number.Text = "SN-1"
                main.o_class.SelectedItem = "Garage Door Opener"
                main.o_command.SelectedItem = "TOGGLE"
                line = main.o_command_line.Text
                main.b_copy_command.PerformClick()
                clipboard = Windows.Forms.Clipboard.GetText()
                main.b_clear.PerformClick()
                ' Splits the line as a shell would: a quoted run stays in one argument, and the
                ' quotes are removed. For example, --node="Porch Plug" becomes --node=Porch Plug.
                Dim args As String() = Text.RegularExpressions.Regex.Matches(line, "(?:""[^""]*""|[^\s""])+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value.Replace("""", "")).ToArray()
                GetType(frm_Main).GetMethod("ParseCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {args})
                device = main.o_device_name.Text
                command = main.o_command.Text
            End Sub)
        ' The line is checked for being non-empty so that the equality checks below cannot pass on
        ' two blanks.
        Assert.NotEqual("", line)
        Assert.Equal(line, clipboard)
        Assert.Equal("Porch Plug", device)
        Assert.Equal("TOGGLE", command)
    End Sub
End Class
