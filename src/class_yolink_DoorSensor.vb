''' <summary>
''' Holds a door sensor reading: an online value plus a nested state object whose battery, delays
''' and state are all strings.
''' </summary>
Public Class yolink_DoorSensor_data
    Public Property online As String
    Public state As yolink_DoorSensor_state
End Class

Public Class yolink_DoorSensor_state

    Public Property altertType As String
    Public Property battery As String
    Public Property delay As String
    Public Property openRemindDelay As String
    Public Property state As String
End Class
