''' <summary>
''' Holds a vibration sensor reading nested three deep: info wraps a code and data, data wraps
''' online and state, and state keeps temperature, no-vibration delay and sensitivity as integers.
''' </summary>
Public Class yolink_VibrationSensor_info
    Public Property code As String
    Public data As yolink_VibrationSensor_data
End Class

Public Class yolink_VibrationSensor_data
    Public Property online As String
    Public state As yolink_VibrationSensor_state
End Class

Public Class yolink_VibrationSensor_state
    Public Property altertType As String
    Public Property battery As String
    Public Property devTemperature As Integer
    Public Property noVibrationDelay As Integer
    Public Property sensitivity As Integer
    Public Property state As String
End Class
