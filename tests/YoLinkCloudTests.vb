''' <summary>
''' osm_YoLink and ApiClient against the YoLink cloud stand-in (tests/run.sh starts it and points
''' YOLINK_API_URI at it). Each device-type label reads its device through its own request.
''' </summary>
Public Class YoLinkCloudTests
    ''' <summary>
    ''' yolink_get_device_status fills the output strings. They are joined in a fixed order:
    ''' status|id|battery|temperature|humidity|state. The device name is filled but left out of the
    ''' result.
    ''' </summary>
    Private Shared Function ReadStatus(ByVal serial As String, ByVal label As String) As String
        Dim device_name As String = "", device_id As String = "", status_text As String = "", battery As String = ""
        Dim temperature As String = "", humidity As String = "", state As String = ""
        osm_YoLink.yolink_get_device_status(serial, label, device_name, device_id, status_text, battery, temperature, humidity, state)
        Return String.Join("|", status_text, device_id, battery, temperature, humidity, state)
    End Function

    ''' <summary>
    ''' Each row's label picks which fields come back. For example, the hub under MULTI OUTLET puts
    ''' an address in the id slot and READY in the state slot. The siren reports READY as its
    ''' status, the vibration device reads Offline yet still gives id, battery and temperature, and
    ''' a lower-case label is still recognised.
    ''' </summary>
    <Theory>
    <InlineData("SN-HUB", "MULTI OUTLET", "Online|192.0.2.10||||READY")>
    <InlineData("SN-GDS", "SINGLE OUTLET", "Online|d-gds|4|||closed")>
    <InlineData("SN-GDC", "SINGLE OUTLET 3", "Online|d-gdc||||Online")>
    <InlineData("SN-VALVE", "SINGLE OUTLET 7", "Online|d-valve|3|||open")>
    <InlineData("SN-TH", "SINGLE OUTLET 9", "Online|d-th|4|68|40|normal")>
    <InlineData("SN-SMOKE", "SINGLE OUTLET 10", "Online|d-smoke|4|||Smoke Detected")>
    <InlineData("SN-SIREN", "SINGLE OUTLET 13", "READY|d-siren|4|||normal")>
    <InlineData("SN-LEAK", "SINGLE OUTLET 15", "Online|d-leak|4|50||normal")>
    <InlineData("SN-DOOR", "SINGLE OUTLET 16", "Online|d-door|4|||open")>
    <InlineData("SN-VIB", "SINGLE OUTLET 18", "Offline|d-vib|2|77||normal")>
    <InlineData("SN-MOTION", "multi outlet 4", "Online|d-motion|4|70.7||alert")>
    Public Sub StatusIsReadForEachDeviceTypeLabel(ByVal serial As String, ByVal label As String, ByVal expected As String)
        Assert.Equal(expected, ReadStatus(serial, label))
    End Sub

    <Fact>
    Public Sub UnknownSerialOrALabelThatIsNotTheDevicesNameStaysOffline()
        ' An unknown serial, or a known serial read under a label that does not match its device,
        ' leaves every field empty and the status Offline.
        Assert.Equal("Offline|||||", ReadStatus("SN-NONE", "SINGLE OUTLET 4"))
        Assert.Equal("Offline|||||", ReadStatus("SN-TH", "SINGLE OUTLET 4"))
    End Sub

    <Fact>
    Public Sub PlugCommandSwitchesThePlugAndValveCommandReadsTheValve()
        Dim device_id As String = "", status As String = "", state As String = ""
        ' The plug is opened under label 5, then read under label 4, and that read shows state
        ' open, so the command changed the device. The closed command then puts it back for later
        ' reads.
        osm_YoLink.yolink_device_command("SN-PLUG", "SINGLE OUTLET 5", device_id, status, state, "open")
        Dim plug As String = String.Join("|", status, device_id, state)
        Dim after As String = ReadStatus("SN-PLUG", "SINGLE OUTLET 4")
        osm_YoLink.yolink_device_command("SN-PLUG", "SINGLE OUTLET 4", device_id, status, state, "closed")
        osm_YoLink.yolink_device_command("SN-VALVE", "SINGLE OUTLET 6", device_id, status, state, "open")
        Assert.Equal("Online|d-plug|open", plug)
        Assert.Equal("Online|d-plug||||open", after)
        Assert.Equal("Online|d-valve|open", String.Join("|", status, device_id, state))
    End Sub

    <Fact>
    Public Sub SirenCommandReadsTheSirensReply()
        Dim device_id As String = "", status As String = "", state As String = ""
        ' The siren's reply to "on" gives state normal, and a status read afterwards still reports
        ' READY.
        osm_YoLink.yolink_device_command("SN-SIREN", "SINGLE OUTLET 12", device_id, status, state, "on")
        Assert.Equal("Online|d-siren|normal", String.Join("|", status, device_id, state))
        Assert.Equal("READY|d-siren|4|||normal", ReadStatus("SN-SIREN", "SINGLE OUTLET 12"))
    End Sub

    <Fact>
    Public Sub ToggleControllersReadTheirDevicesReport()
        Dim device_id As String = "", status As String = ""
        ' A toggle on a known controller gives Online with its id. On an unknown serial the status
        ' is Offline and device_id is emptied, even though the call before had set it to d-gdc.
        osm_YoLink.toggle_garage_door_controller("SN-GDC", device_id, status)
        Assert.Equal("Online|d-gdc", status & "|" & device_id)
        osm_YoLink.toggle_valve_controller("SN-NONE", device_id, status)
        Assert.Equal("Offline|", status & "|" & device_id)
    End Sub
End Class
