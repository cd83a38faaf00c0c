' Wraps each device query or command as one signed post through the shared RestApiClient that
' GetClient returns. Every method creates a fresh RequestBuilder with a method name, builds its
' parameter dictionary and hands it to PostSigned, which returns the raw IRestResponse.
' RestApiClient.BaseUrl and Credentials must be set before any call. If they are not, GetInstance
' throws before PostSigned's error handling is reached. A failure inside PostSigned yields Nothing
' instead.
Imports TelleNo
Imports System
Imports RestSharp
Namespace Global.ApiClient
Class DeviceService
    Inherits ClientProvider
    ''' <summary>
    ''' This is the only call that sends an AddData payload. With an empty id and token, Build
    ''' places the one-entry payload under "data", holding targetId under the key from StringTable,
    ''' and sends no "targetDevId" or "token".
    ''' </summary>
    Public Function GetDeviceInfo(ByVal targetId As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create("Home.getDeviceList").AddData(StringTable.GetString(32102), targetId).Build("", "", ""))
    End Function

    ''' <summary>
    ''' Each state query follows one pattern: Build puts deviceId under "targetDevId" and
    ''' deviceToken under "token", and the empty third argument adds no "data". Only the method
    ''' string from StringTable differs between these calls.
    ''' </summary>
    Public Function GetLeakSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32107)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetCoSmokeState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32146)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetSirenState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32191)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetHubState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32220)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetValveState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32245)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetMotionSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32286)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetGarageDoorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32329)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetGarageDoorSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32368)).Build(deviceId, deviceToken, ""))
    End Function
    ''' <summary>
    ''' This uses the same StringTable entry as GetGarageDoorSensorState, so the two send identical
    ''' requests.
    ''' </summary>
    Public Function GetDoorSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32368)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetVibrationSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32407)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetPlugState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32456)).Build(deviceId, deviceToken, ""))
    End Function
    Public Function GetTHSensorState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32487)).Build(deviceId, deviceToken, ""))
    End Function
    ''' <summary>
    ''' A non-empty value is sent as a StateWrapper under "data"; an empty or Nothing value sends a
    ''' request with no "data" at all.
    ''' </summary>
    Public Function SetPlugState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String, ByVal value As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32522)).Build(deviceId, deviceToken, value))
    End Function
    ''' <summary>
    ''' BuildForMethod turns powerstate into a Boolean powerstate entry, so "on" or "ON" sends True
    ''' and "off" sends False. Other text sends no "data", and Nothing throws before posting.
    ''' </summary>
    Public Function SetSirenState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String, ByVal powerstate As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32553)).BuildForMethod(deviceId, deviceToken, powerstate))
    End Function
    Public Function SetValveState(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String, ByVal value As String) As IRestResponse
        ' This works like SetPlugState: value is wrapped as the state under "data".
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32582)).Build(deviceId, deviceToken, value))
    End Function
    ''' <summary>
    ''' It has the same shape as the state queries: device id and token only, with no payload.
    ''' </summary>
    Public Function GetDeviceReport(ByVal targetId As String, ByVal deviceId As String, ByVal deviceToken As String) As IRestResponse
        Return GetClient().PostSigned(RequestBuilder.Create(StringTable.GetString(32623)).Build(deviceId, deviceToken, ""))
    End Function
End Class
End Namespace
