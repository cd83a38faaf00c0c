''' <summary>
''' Plain holder for a hub's wifi, eth and desc values.
''' </summary>
Public Class yolink_Hub_data
    Public wifi As yolink_hub_wifi
    Public eth As yolink_hub_eth
    Public desc As String
End Class
