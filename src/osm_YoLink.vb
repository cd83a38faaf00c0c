' Reads the state of remote smart devices and sends commands to them through a REST API. Each
' device is picked by a serial number and a device-type label, and results come back through ByRef
' strings. The public entry points set the shared RestApiClient base URL and credentials, then
' hand off to get_device_status or set_device_command. Those two first call GetDeviceInfo to
' obtain the deviceID and token, then call a kind-specific DeviceService method and deserialize
' the JSON with Newtonsoft into info classes, treating a code of "000000" as success. Exceptions
' inside the Try blocks are swallowed, while the two toggle methods let them reach the caller.
Imports ApiClient
Imports RestSharp
Imports Newtonsoft.Json

''' <summary>
''' Every member is Shared, so the three fields below are the only state, and they are shared by
''' every caller in the process.
''' </summary>
Public Class osm_YoLink

    ''' <summary>
    ''' The two-argument If returns the environment variable when it is not Nothing, otherwise the
    ''' default host. The value is read once when the type initializes, so changing the variable
    ''' later has no effect.
    ''' </summary>
    Private Shared yolink_server_api_uri As String = If(Environment.GetEnvironmentVariable("YOLINK_API_URI"), "https://api.yosmart.com")
    ''' <summary>
    ''' client_id and client_secret are paired into a new ApiCredentials on every entry call, not
    ''' stored on RestApiClient ahead of time.
    ''' </summary>
    Private Shared client_id As String = "YOUR_CLIENT_ID"
    Private Shared client_secret As String = "YOUR_CLIENT_SECRET"

    'YoLink Operations
    Public Shared Sub yolink_get_device_status(serial_number, device_type, ByRef device_name, ByRef device_id, ByRef status, ByRef battery, ByRef temperature, ByRef humidity, ByRef state)
        ' The untyped parameters are Object. VB converts them to String when passing them ByRef
        ' into get_device_status and copies the results back afterwards. Any exception thrown
        ' while setting up the client is swallowed here, and the outputs keep whatever the caller
        ' passed.
        Try
            ' These are set through the type name, so they are process-wide. Direct calls to
            ' get_device_status or set_device_command depend on one of these entry points (or a
            ' toggle method) having run first.
            RestApiClient.BaseUrl = yolink_server_api_uri
            RestApiClient.Credentials = New RestApiClient.ApiCredentials(client_id, client_secret)
            ' get_device_status catches its own exceptions, so the outputs come back with its
            ' defaults even when the remote calls fail.
            get_device_status(serial_number, device_type, device_name, device_id, status, battery, temperature, humidity, state)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Command counterpart of yolink_get_device_status. It does the same shared setup and passes
    ''' cmd through unchanged to set_device_command.
    ''' </summary>
    Public Shared Sub yolink_device_command(serial_number, device_type, ByRef device_id, ByRef status, ByRef state, cmd)
        Try
            RestApiClient.BaseUrl = yolink_server_api_uri
            RestApiClient.Credentials = New RestApiClient.ApiCredentials(client_id, client_secret)
            set_device_command(serial_number, device_type, device_id, status, state, cmd)
        Catch ex As Exception
        End Try
    End Sub

    'YoLink
    Public Shared Sub get_device_status(ByVal sn As String, ByVal device_type As String, ByRef device_name As String, ByRef device_id As String, ByRef status As String, ByRef battery As String, ByRef temperature As String, ByRef humidity As String, ByRef state As String)
        ' Runs in three steps: fetch device info, check that the caller's label matches the device
        ' name the server reports, then dispatch on the label to one kind-specific state call.
        ' Only the outputs that the chosen branch assigns differ from the defaults below.
        Try
            ' Defaults are assigned before GetDeviceInfo, so if that call or its parsing throws,
            ' the outputs read "Offline" rather than the values the caller passed in.
            status = "Offline"
            device_name = ""
            device_id = ""
            battery = ""
            temperature = ""
            humidity = ""
            ' temp_status acts as a flag. It becomes -1 only when the label and the reported
            ' device name form one of the accepted pairs below.
            Dim temp_status As Integer = 0
            Dim mode As String = ""
            state = ""
            ' Every later state request in this method takes the deviceID and token from this
            ' response. If the content cannot be parsed or data is missing, the exception is
            ' caught and the defaults stand.
            Dim json_add_device_response = JsonConvert.DeserializeObject(Of yolink_addYoLinkDevice_info)(New DeviceService().GetDeviceInfo(sn).Content)
            ' Upper-casing the ByVal copy makes the label comparisons case-insensitive. The
            ' caller's value is not changed.
            device_type = device_type.ToUpper
            temp_status = 0
            ' VB's And evaluates both sides, so data.name is read on every line. If data is
            ' Nothing, the resulting exception leaves every output at its default. Example:
            ' "single outlet 18" becomes "SINGLE OUTLET 18" and passes only when the reported name
            ' is "SwitchOutlets1k". With any other name, temp_status stays 0 and nothing below
            ' runs.
            If device_type = "MULTI OUTLET" And json_add_device_response.data.name = "SwitchOutlets8a" Then temp_status = -1
            If device_type = "MULTI OUTLET 1" And json_add_device_response.data.name = "SwitchOutlets8a" Then temp_status = -1
            If device_type = "MULTI OUTLET 2" And json_add_device_response.data.name = "SwitchOutlets8b" Then temp_status = -1
            If device_type = "MULTI OUTLET 2" And json_add_device_response.data.name = "SwitchOutlets8b" Then temp_status = -1
            If device_type = "MULTI OUTLET 3" And json_add_device_response.data.name = "SwitchOutlets8c" Then temp_status = -1
            If device_type = "MULTI OUTLET 4" And json_add_device_response.data.name = "SwitchOutlets8c" Then temp_status = -1
            If device_type = "MULTI OUTLET 5" And json_add_device_response.data.name = "SwitchOutlets8c" Then temp_status = -1
            If device_type = "SINGLE OUTLET" And json_add_device_response.data.name = "SwitchOutlets1b" Then temp_status = -1
            If device_type = "SINGLE OUTLET 1" And json_add_device_response.data.name = "SwitchOutlets1b" Then temp_status = -1
            If device_type = "SINGLE OUTLET 2" And json_add_device_response.data.name = "SwitchOutlets1c" Then temp_status = -1
            If device_type = "SINGLE OUTLET 3" And json_add_device_response.data.name = "SwitchOutlets1c" Then temp_status = -1
            If device_type = "SINGLE OUTLET 4" And json_add_device_response.data.name = "SwitchOutlets1d" Then temp_status = -1
            If device_type = "SINGLE OUTLET 5" And json_add_device_response.data.name = "SwitchOutlets1d" Then temp_status = -1
            If device_type = "SINGLE OUTLET 6" And json_add_device_response.data.name = "SwitchOutlets1e" Then temp_status = -1
            If device_type = "SINGLE OUTLET 7" And json_add_device_response.data.name = "SwitchOutlets1e" Then temp_status = -1
            If device_type = "SINGLE OUTLET 8" And json_add_device_response.data.name = "SwitchOutlets1f" Then temp_status = -1
            If device_type = "SINGLE OUTLET 9" And json_add_device_response.data.name = "SwitchOutlets1f" Then temp_status = -1
            If device_type = "SINGLE OUTLET 10" And json_add_device_response.data.name = "SwitchOutlets1g" Then temp_status = -1
            If device_type = "SINGLE OUTLET 11" And json_add_device_response.data.name = "SwitchOutlets1g" Then temp_status = -1
            If device_type = "SINGLE OUTLET 12" And json_add_device_response.data.name = "SwitchOutlets1h" Then temp_status = -1
            If device_type = "SINGLE OUTLET 13" And json_add_device_response.data.name = "SwitchOutlets1h" Then temp_status = -1
            If device_type = "SINGLE OUTLET 14" And json_add_device_response.data.name = "SwitchOutlets1i" Then temp_status = -1
            If device_type = "SINGLE OUTLET 15" And json_add_device_response.data.name = "SwitchOutlets1i" Then temp_status = -1
            If device_type = "SINGLE OUTLET 16" And json_add_device_response.data.name = "SwitchOutlets1j" Then temp_status = -1
            If device_type = "SINGLE OUTLET 17" And json_add_device_response.data.name = "SwitchOutlets1j" Then temp_status = -1
            If device_type = "SINGLE OUTLET 18" And json_add_device_response.data.name = "SwitchOutlets1k" Then temp_status = -1
            If device_type = "SINGLE OUTLET 19" And json_add_device_response.data.name = "SwitchOutlets1k" Then temp_status = -1
            ' Both the server's success code and a matched label/name pair are required before any
            ' kind-specific request is made.
            If json_add_device_response.code = "000000" And temp_status = -1 Then
                ' The labels choose device kinds through the cases below, not through their
                ' wording. For example, "MULTI OUTLET 3" to "MULTI OUTLET 5" read a motion sensor,
                ' and "SINGLE OUTLET 10" and "SINGLE OUTLET 11" read a CO/smoke detector.
                Select Case device_type.ToUpper
                    Case "MULTI OUTLET",
                         "MULTI OUTLET 1"
                        ' The hub's network state is read instead of a sensor state. Here
                        ' device_id receives an IP address, not the deviceID.
                        Dim hub As yolink_Hub_info = JsonConvert.DeserializeObject(Of yolink_Hub_info)(New DeviceService().GetHubState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        ' A hub whose desc is "not connect" is treated as offline even when the
                        ' code is "000000".
                        If hub.code = "000000" And hub.data.desc <> "not connect" Then
                            If hub.data.wifi.enable = "true" Then
                                status = "Online"
                                device_name = "SwitchOutlets8a"
                                device_id = hub.data.wifi.ip
                                state = "READY"
                            End If
                            ' Ethernet is checked after Wi-Fi, so when both are enabled device_id
                            ' ends up holding the Ethernet IP.
                            If hub.data.eth.enable = "true" Then
                                status = "Online"
                                device_name = "SwitchOutlets8a"
                                device_id = hub.data.eth.ip
                                state = "READY"
                            End If
                        End If
                    Case "SINGLE OUTLET 18",
                         "SINGLE OUTLET 19"
                        Dim vibration_sensor As yolink_VibrationSensor_info = JsonConvert.DeserializeObject(Of yolink_VibrationSensor_info)(New DeviceService().GetVibrationSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If vibration_sensor.code = "000000" Then
                            ' online is compared as the text "true" or "false". Any other value
                            ' leaves status at the "Offline" default.
                            If vibration_sensor.data.online = "true" Then status = "Online"
                            If vibration_sensor.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            battery = vibration_sensor.data.state.battery
                            temperature = CType(vibration_sensor.data.state.devTemperature, String)
                            ' The value is converted from Celsius to Fahrenheit. Example: 25 gives
                            ' 25 * 9 / 5 + 32 = 77, returned as "77". Val reads only a leading
                            ' number, so text that is not numeric becomes 0 and yields "32".
                            temperature = CType(((Val(temperature) * 9 / 5) + 32), String)
                            state = vibration_sensor.data.state.state
                        End If
                    Case "SINGLE OUTLET 16",
                         "SINGLE OUTLET 17"
                        Dim door_sensor As yolink_DoorSensor_info = JsonConvert.DeserializeObject(Of yolink_DoorSensor_info)(New DeviceService().GetDoorSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If door_sensor.code = "000000" Then
                            If door_sensor.data.online = "true" Then status = "Online"
                            If door_sensor.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            battery = door_sensor.data.state.battery
                            ' A door sensor reports no temperature, so the output is explicitly
                            ' left empty.
                            temperature = ""
                            state = door_sensor.data.state.state
                        End If
                    Case "SINGLE OUTLET 14",
                         "SINGLE OUTLET 15"
                        Dim leak_sensor As yolink_LeakSensor2_info = JsonConvert.DeserializeObject(Of yolink_LeakSensor2_info)(New DeviceService().GetLeakSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If leak_sensor.code = "000000" Then
                            If leak_sensor.data.online = "true" Then status = "Online"
                            If leak_sensor.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            temperature = leak_sensor.data.state.devTemperature
                            battery = leak_sensor.data.state.battery
                            state = leak_sensor.data.state.state
                            ' The conversion runs after the raw reading is copied. Example: 20
                            ' becomes 20 * 9 / 5 + 32 = 68.
                            temperature = CType(((Val(temperature) * 9 / 5) + 32), String)
                        End If
                    Case "SINGLE OUTLET 12",
                         "SINGLE OUTLET 13"
                        Dim siren As yolink_Siren_info = JsonConvert.DeserializeObject(Of yolink_Siren_info)(New DeviceService().GetSirenState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If siren.code = "000000" Then
                            ' A siren reports status "READY" rather than "Online". On a failed
                            ' code, state becomes "UNREACHABLE" while status stays "Offline".
                            status = "READY"
                            device_name = "Siren"
                            device_id = json_add_device_response.data.deviceID
                            state = siren.data.state
                            battery = siren.data.battery
                        Else
                            state = "UNREACHABLE"
                        End If
                    Case "SINGLE OUTLET 10",
                         "SINGLE OUTLET 11"
                        Dim cosmoke As yolink_CoSmoke_info = JsonConvert.DeserializeObject(Of yolink_CoSmoke_info)(New DeviceService().GetCoSmokeState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If cosmoke.code = "000000" Then
                            ' Unlike most branches, online is used here as a Boolean condition
                            ' rather than compared with text.
                            If cosmoke.data.online Then
                                status = "Online"
                            Else
                                status = "Offline"
                            End If
                            device_name = "CO Smoke"
                            device_id = cosmoke.data.deviceId
                            ' state starts as "READY", and each later check overwrites the earlier
                            ' one. The precedence is high temperature, then gas, then smoke, then
                            ' low battery. Example: low battery together with smoke yields "Smoke
                            ' Detected".
                            state = "READY"
                            If cosmoke.data.state.state.sLowBattery Then state = "Low Battery"
                            If cosmoke.data.state.state.smokeAlarm Then state = "Smoke Detected"
                            If cosmoke.data.state.state.gasAlarm Then state = "Carbon Monoxide Detected"
                            If cosmoke.data.state.state.highTempAlarm Then state = "High Temperature Detected"
                            battery = cosmoke.data.state.battery
                        Else
                            state = "UNREACHABLE"
                        End If
                    Case "SINGLE OUTLET 8", "SINGLE OUTLET 9"
                        ' A temperature/humidity sensor fills the most outputs of any branch:
                        ' battery, temperature, humidity and state. It also reads mode to decide
                        ' how the temperature is reported.
                        Dim thsensor As yolink_THSensor_info = JsonConvert.DeserializeObject(Of yolink_THSensor_info)(New DeviceService().GetTHSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If thsensor.code = "000000" Then
                            If thsensor.data.online Then status = "Online"
                            If thsensor.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            battery = thsensor.data.state.battery
                            temperature = thsensor.data.state.temperature
                            humidity = thsensor.data.state.humidity
                            state = thsensor.data.state.state
                            mode = thsensor.data.state.mode
                            ' Select Case runs only the first matching Case. When mode is "fh",
                            ' the reading goes through the Celsius-to-Fahrenheit formula, so 22.5
                            ' becomes 72.5. Any other mode returns the temperature as reported.
                            Select Case mode
                                Case "fh"
                                    temperature = CType((Val(temperature) * 9 / 5) + 32, String)
                                Case "fh"
                                    temperature = CType((Val(temperature) - 32) * 5 / 9, String)
                            End Select
                        Else
                            ' On a failed code, status is set to "Offline" explicitly. The other
                            ' outputs keep their defaults.
                            status = "Offline"
                        End If
                    Case "SINGLE OUTLET 6",
                         "SINGLE OUTLET 7"
                        Dim valve As yolink_Valve_info = JsonConvert.DeserializeObject(Of yolink_Valve_info)(New DeviceService().GetValveState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If valve.code = "000000" Then
                            ' For a valve, status reflects whether it is open or closed, not
                            ' whether it is connected. Any other state value leaves status at
                            ' "Offline".
                            If valve.data.state = "open" Then status = "Online"
                            If valve.data.state = "closed" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            temperature = ""
                            battery = valve.data.battery
                            state = valve.data.state
                        End If
                    Case "MULTI OUTLET 3",
                         "MULTI OUTLET 4",
                         "MULTI OUTLET 5"
                        Dim motion As yolink_MotionSensor_info = JsonConvert.DeserializeObject(Of yolink_MotionSensor_info)(New DeviceService().GetMotionSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If motion.code = "000000" Then
                            If motion.data.online = "true" Then status = "Online"
                            If motion.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            battery = motion.data.state.battery
                            temperature = motion.data.state.devTemperature
                            state = motion.data.state.state
                            ' The reading is converted to Fahrenheit and formatted to one decimal
                            ' place. Example: 21 gives 21 * 1.8 + 32 = 69.8, returned as "69.8",
                            ' and 20 is returned as "68.0".
                            temperature = Format(Val(temperature) * 1.8 + 32, "0.0")
                        End If
                    Case "SINGLE OUTLET 2",
                         "SINGLE OUTLET 3"
                        ' For the garage door controller, only the response code is used. state
                        ' simply mirrors "Online" or "Offline", and battery and temperature stay
                        ' empty.
                        Dim garage_door_controller As yolink_GarageDoor_Info = JsonConvert.DeserializeObject(Of yolink_GarageDoor_Info)(New DeviceService().GetGarageDoorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If garage_door_controller.code = "000000" Then
                            status = "Online"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            state = "Online"
                        Else
                            state = "Offline"
                        End If
                    Case "SINGLE OUTLET",
                         "SINGLE OUTLET 1"
                        Dim garage_door_sensor As yolink_GarageDoorSensor_info = JsonConvert.DeserializeObject(Of yolink_GarageDoorSensor_info)(New DeviceService().GetGarageDoorSensorState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If garage_door_sensor.code = "000000" Then
                            If garage_door_sensor.data.online = "true" Then status = "Online"
                            If garage_door_sensor.data.online = "false" Then status = "Offline"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            battery = garage_door_sensor.data.state.battery
                            temperature = ""
                            state = garage_door_sensor.data.state.state
                        End If
                    Case "SINGLE OUTLET 4",
                         "SINGLE OUTLET 5"
                        ' A plug returns its on/off state only. battery and temperature keep their
                        ' empty defaults.
                        Dim plug As yolink_Plug_info = JsonConvert.DeserializeObject(Of yolink_Plug_info)(New DeviceService().GetPlugState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
                        If plug.code = "000000" Then
                            status = "Online"
                            device_name = json_add_device_response.data.name
                            device_id = json_add_device_response.data.deviceID
                            state = plug.data.state
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sends cmd to a plug, siren or valve, chosen by label. Unlike get_device_status, there is no
    ''' check against the reported device name, only against the code. Any label not listed below
    ''' leaves the defaults as they are.
    ''' </summary>
    Public Shared Sub set_device_command(ByVal sn As String, ByVal device_type As String, ByRef device_id As String, ByRef status As String, ByRef state As String, ByVal cmd As String)
        Try
            status = "Offline"
            device_id = ""
            state = ""
            ' Device info is fetched again on every command because the set calls need a current
            ' deviceID and token.
            Dim json_add_device_response = JsonConvert.DeserializeObject(Of yolink_addYoLinkDevice_info)(New DeviceService().GetDeviceInfo(sn).Content)
            If json_add_device_response.code = "000000" Then
                Select Case device_type.ToUpper
                    Case "SINGLE OUTLET 4",
                         "SINGLE OUTLET 5"
                        Dim response = New DeviceService().SetPlugState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token, cmd)
                        ' This blocks the calling thread for one second before the
                        ' already-received response is parsed and the method returns.
                        Threading.Thread.Sleep(1000)
                        Dim plug As yolink_Plug_info = JsonConvert.DeserializeObject(Of yolink_Plug_info)(response.Content)
                        If plug.code = "000000" Then
                            status = "Online"
                            device_id = json_add_device_response.data.deviceID
                            state = plug.data.state
                        End If
                    Case "SINGLE OUTLET 12",
                        "SINGLE OUTLET 13"
                        ' The siren response is parsed at once with no wait, and state is taken
                        ' from that response.
                        Dim response = New DeviceService().SetSirenState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token, cmd)
                        Dim siren As yolink_Siren_info = JsonConvert.DeserializeObject(Of yolink_Siren_info)(response.Content)
                        If siren.code = "000000" Then
                            status = "Online"
                            device_id = json_add_device_response.data.deviceID
                            state = siren.data.state
                        End If
                    Case "SINGLE OUTLET 6",
                         "SINGLE OUTLET 7"
                        Dim response = New DeviceService().SetValveState(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token, cmd)
                        ' This blocks for five seconds before parsing. The valve response is read
                        ' through the plug info type, so only code and data.state are used.
                        Threading.Thread.Sleep(5000)
                        Dim plug As yolink_Plug_info = JsonConvert.DeserializeObject(Of yolink_Plug_info)(response.Content)
                        If plug.code = "000000" Then
                            status = "Online"
                            device_id = json_add_device_response.data.deviceID
                            state = plug.data.state
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads device info and then a device report, and sends no command. There is no Try block, so
    ''' network or parsing exceptions reach the caller. The method sets the shared base URL and
    ''' credentials itself, so it can be called without the other entry points.
    ''' </summary>
    Public Shared Sub toggle_garage_door_controller(sn As String, ByRef device_id As String, ByRef status As String)
        RestApiClient.BaseUrl = yolink_server_api_uri
        RestApiClient.Credentials = New RestApiClient.ApiCredentials(client_id, client_secret)
        Dim json_add_device_response = JsonConvert.DeserializeObject(Of yolink_addYoLinkDevice_info)(New DeviceService().GetDeviceInfo(sn).Content)
        ' The defaults are assigned after GetDeviceInfo. If that call throws, the caller's
        ' device_id and status are left unchanged.
        status = "Offline"
        device_id = ""
        If json_add_device_response.code = "000000" Then
            ' The report is deserialized as garage door sensor info, but only its code decides the
            ' outcome.
            Dim garage_door_controller As yolink_GarageDoorSensor_info = JsonConvert.DeserializeObject(Of yolink_GarageDoorSensor_info)(New DeviceService().GetDeviceReport(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
            If garage_door_controller.code = "000000" Then
                status = "Online"
                device_id = json_add_device_response.data.deviceID
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same pattern as toggle_garage_door_controller for a valve, with the same shared
    ''' setup and the same lack of exception handling.
    ''' </summary>
    Public Shared Sub toggle_valve_controller(sn As String, ByRef device_id As String, ByRef status As String)
        RestApiClient.BaseUrl = yolink_server_api_uri
        RestApiClient.Credentials = New RestApiClient.ApiCredentials(client_id, client_secret)
        Dim json_add_device_response = JsonConvert.DeserializeObject(Of yolink_addYoLinkDevice_info)(New DeviceService().GetDeviceInfo(sn).Content)
        status = "Offline"
        device_id = ""
        If json_add_device_response.code = "000000" Then
            ' Only the report's code is checked. No valve state is copied to the outputs.
            Dim yolink_valve As yolink_Valve_info = JsonConvert.DeserializeObject(Of yolink_Valve_info)(New DeviceService().GetDeviceReport(sn, json_add_device_response.data.deviceID, json_add_device_response.data.token).Content)
            If yolink_valve.code = "000000" Then
                status = "Online"
                device_id = json_add_device_response.data.deviceID
            End If
        End If
    End Sub

End Class
