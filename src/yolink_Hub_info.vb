''' <summary>
''' Pairs a response code string with a yolink_Hub_data payload.
''' </summary>
Public Class yolink_Hub_info
    Public Property code As String
    Public data As yolink_Hub_data
End Class
