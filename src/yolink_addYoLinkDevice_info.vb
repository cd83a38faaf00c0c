''' <summary>
''' Pairs a response code string with a yolink_addYoLinkDevice_data payload.
''' </summary>
Public Class yolink_addYoLinkDevice_info
    Public Property code As String
    Public data As yolink_addYoLinkDevice_data
End Class
