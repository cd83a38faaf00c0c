''' <summary>
''' Job 1: the program's own start, without a licence.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartWithoutLicenceShowsLicenceErrorAndLocksThePanels()
        Dim captions As New List(Of String)
        Dim panelsEnabled As Boolean = True
        Dim settingsFile As String = ""
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Try
                    Dim timer As New Windows.Forms.Timer With {.Interval = 200}
                    AddHandler timer.Tick,
                        Sub()
                            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If f.Text = "License Key Error" Then captions.Add(f.Text) : f.Close() : Return
                            Next
                            Dim main As frm_Main = Global.TelleNo.My.MyProject.Forms.frm_Main
                            If captions.Count > 0 And main.Visible Then
                                panelsEnabled = main.p_device_information.Enabled Or main.p_device_command.Enabled Or main.p_device_status.Enabled
                                settingsFile = Path.Combine(osm_public_variables.APPLICATION_XML_FILE_PATH, main.XML_FILE)
                                timer.Stop()
                                main.Close()
                            End If
                        End Sub
                    timer.Start()
                    Application.Run(Global.TelleNo.My.MyProject.Forms.frm_Main)
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ui.Join(TimeSpan.FromSeconds(90)), "the main window did not open and close")
        Assert.Null(failure)
        Assert.Equal({"License Key Error"}, captions)
        Assert.NotEqual(-1, common_osl.LICENSE_STATUS)
        Assert.False(panelsEnabled)
        Assert.True(File.Exists(settingsFile), settingsFile)
    End Sub
End Class
