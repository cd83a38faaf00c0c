' Builds the parameter dictionary for one signed call. Create stores the method name and AddData
' collects payload entries. Build or BuildForMethod then add a time stamp, then either the payload
' or the device id and token, then any state payload. Every entry goes through Dictionary.Add, so
' a builder supports one build call; repeating it throws ArgumentException on the duplicate "time"
' key.
Imports TelleNo
Namespace Global.ApiClient
Class RequestBuilder
    Private params As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
    Private data As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
    Private Sub New()
    End Sub
    Public Shared Function Create(ByVal method As String) As RequestBuilder
        Dim builder As RequestBuilder = New RequestBuilder()
        builder.params.Add("method", method)
        Return builder
    End Function
    Public Function AddData(ByVal name As String, ByVal value As Object) As RequestBuilder
        data.Add(name, value)
        Return Me
    End Function
    Public Function Build(ByVal targetId As String, ByVal devicetoken As String, ByVal s_data As String) As Dictionary(Of String, Object)
        'timestamp
        params.Add("time", (DateTime.Now() - TimeZone.CurrentTimeZone.ToLocalTime(New DateTime(1970, 1, 1))).TotalSeconds())
        ' VB treats Nothing as equal to "", so Nothing here also picks the payload branch. When an
        ' id or token is given, AddData entries are dropped.
        If targetId = "" And devicetoken = "" Then
            If data.Count > 0 Then
                params.Add("data", data)
            End If
        Else
            params.Add("targetDevId", targetId)
            params.Add("token", devicetoken)
        End If
        ' A non-empty s_data is also added as "data", which throws if the branch above already
        ' added a payload.
        If s_data <> "" Then
            Dim data As StateWrapper(Of String) = New StateWrapper(Of String)(If(s_data, ""))
            params.Add("data", data)
        End If
        Return params
    End Function
    Public Function BuildForMethod(ByVal targetId As String, ByVal devicetoken As String, ByVal powerstate As String) As Dictionary(Of String, Object)
        ' This gives seconds since the Unix epoch as a fractional Double, with both operands in
        ' local time.
        params.Add("time", (DateTime.Now() - TimeZone.CurrentTimeZone.ToLocalTime(New DateTime(1970, 1, 1))).TotalSeconds())
        If targetId = "" And devicetoken = "" Then
            If data.Count > 0 Then
                params.Add("data", data)
            End If
        Else
            params.Add("targetDevId", targetId)
            params.Add("token", devicetoken)
        End If
        ' Matching is case-insensitive, and text other than on or off adds no "data".
        Select Case powerstate.ToUpper
            Case "ON"
                Dim data As StateWrapper(Of Dictionary(Of String, Boolean)) = New StateWrapper(Of Dictionary(Of String, Boolean))(New Dictionary(Of String, Boolean))
                data.state.Add("powerstate", True)
                params.Add("data", data)
            Case "OFF"
                Dim data As StateWrapper(Of Dictionary(Of String, Boolean)) = New StateWrapper(Of Dictionary(Of String, Boolean))(New Dictionary(Of String, Boolean))
                data.state.Add("powerstate", False)
                params.Add("data", data)
        End Select
        Return params
    End Function
End Class
End Namespace
