''' <summary>
''' The program's own start, without a licence, and the connection strings that its version check
''' reads.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartWithoutLicenceShowsLicenceErrorAndLocksThePanels()
        ' With no settings file the start finds no stored key. The test then checks that the start
        ' writes the file again at the path built from APPLICATION_XML_FILE_PATH and XML_FILE.
        File.Delete(Path.Combine(Application.StartupPath, "Device_Commands.xml"))
        Dim panelsEnabled As Boolean = True
        Dim settingsFile As String = "", title As String = ""
        Dim messages As List(Of String) = ProgramWindow.Run(
            Sub(main)
                ' Or joins the three panels, so the result is False only when all three are
                ' disabled.
                panelsEnabled = main.p_device_information.Enabled Or main.p_device_command.Enabled Or main.p_device_status.Enabled
                settingsFile = Path.Combine(osm_public_variables.APPLICATION_XML_FILE_PATH, main.XML_FILE)
                title = main.Text
            End Sub, licensed:=False)
        Assert.Equal("PrinoFen YoLink - 1.0.0.0", title)
        Assert.Single(messages)
        Assert.StartsWith("Your License Key has not been found", messages(0))
        Assert.NotEqual(-1, common_osl.LICENSE_STATUS)
        Assert.False(panelsEnabled)
        Assert.True(File.Exists(settingsFile), settingsFile)
    End Sub

    <Fact>
    Public Sub AConnectionStringFileThatCannotBeOpenedIsGivenUp()
        ' The file is held open with FileShare.None, so read_file_first_line cannot open it.
        ' Running the read as a task lets a retry loop fail the test after 15 seconds instead of
        ' hanging it, and Nothing is the expected result.
        Dim locked As String = Path.Combine(Path.GetTempPath(), "telleno-connection.txt")
        File.WriteAllText(locked, "data source=x")
        Using holder As New FileStream(locked, FileMode.Open, FileAccess.Read, FileShare.None)
            Dim reading = Tasks.Task.Run(Function() common_database.read_file_first_line(locked))
            Assert.True(reading.Wait(TimeSpan.FromSeconds(15)), "read_file_first_line still retries")
            Assert.Null(reading.Result)
        End Using
    End Sub
End Class
