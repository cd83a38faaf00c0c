''' <summary>
''' Plain holder of a device's ID, name, token and type strings.
''' </summary>
Public Class yolink_addYoLinkDevice_data
    Public Property deviceID As String
    Public Property name As String
    Public Property token As String
    Public Property type As String
End Class
