''' <summary>
''' Download commands fetches PrinoFen.XML from the downloads location (the stand-in, through
''' TELLENO_DOWNLOADS_URI) and reads it again; once the licence has expired nothing is fetched.
''' </summary>
Public Class DownloadTests
    <Fact>
    Public Sub DownloadReplacesTheTableAndItsNewModelListsItsClass()
        Dim table As String = Path.Combine(Application.StartupPath, "PrinoFen.XML")
        ' The shipped table is kept so that the Finally block can put it back.
        Dim shipped As String = File.ReadAllText(table)
        Dim classes As New List(Of Object)
        Dim messages As List(Of String)
        Dim downloaded As String
        Try
            messages = ProgramWindow.Run(
                Sub(main)
                    main.b_download_device_commands.PerformClick()
                    ' Fan is selected right after the download. This works only if the new table
                    ' was read again, since the shipped table lacks that model.
                    main.o_mfg_model.SelectedItem = "Fan"
                    classes.AddRange(main.o_class.Items.Cast(Of Object))
                End Sub)
            downloaded = File.ReadAllText(table)
        Finally
            ' The table is restored even when the run throws, so later tests see the shipped file.
            File.WriteAllText(table, shipped)
        End Try
        Assert.Equal({"Device Commands updated."}, messages)
        ' YL-FAN-1 is missing before and present after, which shows the file was replaced.
        Assert.DoesNotContain("YL-FAN-1", shipped)
        Assert.Contains("YL-FAN-1", downloaded)
        Assert.Equal({"Fan"}, classes)
    End Sub

    <Fact>
    Public Sub WithTheLicenceExpiredSinceTheStartTheTableIsNotDownloaded()
        Dim table As String = Path.Combine(Application.StartupPath, "PrinoFen.XML")
        Dim before As String = File.ReadAllText(table)
        Dim messages = ProgramWindow.Run(
            Sub(main)
                ' The expiry is set to yesterday, as a short date string in the current culture,
                ' before the click.
                common_osl.LICENSE_EXPIRATION_DATE = Today.AddDays(-1).ToShortDateString()
                main.b_download_device_commands.PerformClick()
            End Sub)
        Assert.StartsWith("Device commands not updated", messages.Last())
        ' The table must be unchanged, so nothing was written to it.
        Assert.Equal(before, File.ReadAllText(table))
    End Sub
End Class
