' Plain classes that mirror the nesting of JSON messages for several kinds of device, for use with
' the imported Newtonsoft.Json and RestSharp libraries. Most device groups follow one chain: an
' info class holds a code beside a data object, data holds online status and a state object, and
' state carries the readings. Most leaf values are Strings, so callers parse numbers and flags
' themselves. Public fields and properties are mixed, and Newtonsoft.Json binds both by default,
' so member names act as the JSON keys.
Imports RestSharp
Imports Newtonsoft.Json

''' <summary>
''' Both hub network classes keep the enable flag and the address as text, with no parsing.
''' </summary>
Public Class yolink_hub_wifi
    Public Property enable As String
    Public Property ip As String
End Class
Public Class yolink_hub_eth
    Public Property enable As String
    Public Property ip As String
End Class
''' <summary>
''' Top of the CO/smoke chain: an alarm flag is reached as data.state.state.smokeAlarm, since both
''' inner levels name their child state.
''' </summary>
Public Class yolink_CoSmoke_info
    Property code As String
    ''' <summary>
    ''' data is a public field, not a property; it still binds during deserialization, but anything
    ''' that reflects over properties only will not see it.
    ''' </summary>
    Public data As yolink_CoSmoke_data
End Class
Public Class yolink_CoSmoke_data
    Public Property online As String
    Public Property deviceId As String
    Public state As yolink_CoSmoke_state1
End Class
Public Class yolink_CoSmoke_state1
    Property battery As String
    Public state As yolink_CoSmoke_state1_state2
End Class
Public Class yolink_CoSmoke_state1_state2
    Public Property sLowBattery As String
    Public Property smokeAlarm As String
    Property gasAlarm As String
    Property highTempAlarm As String
    Public Property silence As String
End Class
Public Class yolink_Siren_info
    Property code As String
    Public data As yolink_Siren_data
End Class
''' <summary>
''' Unlike the smoke chain, siren data keeps state as a plain String and puts its readings directly
''' on data, with no inner state object.
''' </summary>
Public Class yolink_Siren_data
    Property state As String
    ''' <summary>
    ''' soundLevel is an Integer, so a non-numeric value fails conversion instead of staying as
    ''' text.
    ''' </summary>
    Property soundLevel As Integer
    Property battery As String
    Property powerSupply As String
    Property alarmDuration As String
    Property deviceId As String
End Class
Public Class yolink_Siren_state1
    Property battery As String
    Public state As yolink_Siren_state1_state2
End Class
Public Class yolink_Siren_state1_state2
    Public Property sLowBattery As String
    Public Property smokeAlarm As String
    Property gasAlarm As String
    Property highTempAlarm As String
    Public Property silence As String
End Class
Public Class yolink_MotionSensor_info
    Property code As String
    Public data As yolink_MotionSensor_data
End Class
Public Class yolink_MotionSensor_data
    Public Property online As String
    Public state As yolink_MotionSensor_state
End Class
Public Class yolink_MotionSensor_state
    Property altertInterval As String
    Property battery As String
    Property devTemperature As String
    Property ledAlarm As String
    Property sensitivity As String
    Property state As String
End Class
Public Class yolink_Valve_info
    Property code As String
    Public data As yolink_Valve_data
End Class
Public Class yolink_Valve_data
    Property state As String
    Property battery As String
End Class
Public Class yolink_GarageDoor_Info
    Property code As String
    Public data As yolink_garagedoor_data
End Class
''' <summary>
''' Garage door data nests a state object holding radio details rather than an open or closed
''' reading.
''' </summary>
Public Class yolink_garagedoor_data
    Public state As yolink_garagedoor_loraninfo
End Class
Public Class yolink_garagedoor_loraninfo
    ''' <summary>
    ''' signal is an Integer, unlike the String readings elsewhere.
    ''' </summary>
    Property signal As Integer
    Public Property gatewayId As String
End Class
Public Class yolink_GarageDoorSensor_info
    Property code As String
    Public data As yolink_GarageDoorSensor_data
End Class
Public Class yolink_GarageDoorSensor_data
    Public Property online As String
    Public state As yolink_GarageDoorSensor_state
End Class
Public Class yolink_GarageDoorSensor_state
    Property altertType As String
    Property battery As String
    Property delay As String
    Property openRemindDelay As String
    Property state As String
End Class
Public Class yolink_Plug_info
    Property code As String
    Public data As yolink_Plug_data
End Class

''' <summary>
''' Plug data holds state as one String with no nested object.
''' </summary>
Public Class yolink_Plug_data
    Public state As String
End Class

Public Class yolink_THSensor_info
    Property code As String
    Public data As yolink_THSensor_data
End Class
Public Class yolink_THSensor_data
    Public Property online As String
    Public Property deviceID As String
    Public state As yolink_THSensor_state
End Class
''' <summary>
''' Temperature and humidity stay Strings and must be converted before any arithmetic.
''' </summary>
Public Class yolink_THSensor_state
    Property battery As String
    Property humidity As String
    Property mode As String
    Property state As String
    Property temperature As String
End Class
Public Class yolink_LeakSensor2_info
    Property code As String
    Public data As yolink_LeakSensor2_data
End Class
Public Class yolink_LeakSensor2_data
    Public Property online As String
    Public Property deviceID As String
    Public state As yolink_LeakSensor2_state
End Class
Public Class yolink_LeakSensor2_state
    Property battery As String
    Property sensorMode As String
    Property state As String
    Property devTemperature As String
End Class
Public Class yolink_DoorSensor_info
    Property code As String
    Public data As yolink_DoorSensor_data
End Class
