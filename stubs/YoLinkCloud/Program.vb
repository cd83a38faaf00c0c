''' <summary>
''' STAND-IN for the YoLink cloud and the vendor's downloads location, which can't be had here: a
''' small HTTP server on 127.0.0.1 (port 18080 unless given as the first argument).
''' POST /open/yolink/v2/api takes the JSON requests that TelleNo signs (Sign header: lower-case
''' hex MD5 of the body followed by the secret); the devices it knows and the secret come from
''' devices.json beside it. Home.getDeviceList finds a device by the serial number in "data";
''' any other method answers with the state of the device named by targetDevId and token, after
''' setting its "state" from data.state when the request carries one as text.
''' GET /downloads/NAME serves the file NAME of the folder downloads beside it.
''' </summary>
Module Program
    Private settings As JObject
    Private ReadOnly folder As String = AppDomain.CurrentDomain.BaseDirectory

    Sub Main(ByVal args As String())
        settings = JObject.Parse(File.ReadAllText(Path.Combine(folder, "devices.json")))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & If(args.Length > 0, args(0), "18080") & "/")
        listener.Start()
        Console.WriteLine("YoLink cloud stand-in listening on " & listener.Prefixes.First())
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim path As String = context.Request.Url.AbsolutePath
        If context.Request.HttpMethod = "GET" And path.StartsWith("/downloads/") Then
            Dim file_name As String = IO.Path.Combine(folder, "downloads", IO.Path.GetFileName(path))
            If Not File.Exists(file_name) Then
                context.Response.StatusCode = 404
                Return
            End If
            Dim content As Byte() = File.ReadAllBytes(file_name)
            context.Response.OutputStream.Write(content, 0, content.Length)
        ElseIf context.Request.HttpMethod = "POST" And path = "/open/yolink/v2/api" Then
            Dim body As String = New StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd()
            Dim reply As String = Respond(body, context.Request.Headers("Sign")).ToString(Newtonsoft.Json.Formatting.None)
            Console.WriteLine(body & " -> " & reply)
            Dim content As Byte() = Encoding.UTF8.GetBytes(reply)
            context.Response.ContentType = "application/json"
            context.Response.OutputStream.Write(content, 0, content.Length)
        Else
            context.Response.StatusCode = 404
        End If
    End Sub

    Private Function Respond(ByVal body As String, ByVal sign As String) As JObject
        Dim md5 As Byte() = Security.Cryptography.MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(body & CStr(settings("secret"))))
        If sign <> BitConverter.ToString(md5).Replace("-", "").ToLower() Then Return Failure("010104", "Sign is invalid")
        Dim request As JObject = JObject.Parse(body)
        Dim devices As IEnumerable(Of JObject) = settings("devices").Cast(Of JObject)()
        If CStr(request("method")) = "Home.getDeviceList" Then
            Dim serial As String = CStr(request("data")?.Values().FirstOrDefault())
            Dim found As JObject = devices.FirstOrDefault(Function(d) CStr(d("serialNumber")) = serial)
            If found Is Nothing Then Return Failure("020104", "Device not found")
            Return Success(New JObject(New JProperty("deviceID", found("deviceId")), New JProperty("name", found("name")), New JProperty("token", found("token")), New JProperty("type", found("type"))))
        End If
        Dim device As JObject = devices.FirstOrDefault(Function(d) CStr(d("deviceId")) = CStr(request("targetDevId")) And CStr(d("token")) = CStr(request("token")))
        If device Is Nothing Then Return Failure("000201", "Cannot connect to the device")
        Dim state As JToken = request("data")?("state")
        If state IsNot Nothing AndAlso state.Type = JTokenType.String Then device("state")("state") = state
        Return Success(device("state"))
    End Function

    Private Function Success(ByVal data As JToken) As JObject
        Return New JObject(New JProperty("code", "000000"), New JProperty("time", DateTimeOffset.UtcNow.ToUnixTimeMilliseconds()), New JProperty("msg", "Success"), New JProperty("data", data))
    End Function

    Private Function Failure(ByVal code As String, ByVal message As String) As JObject
        Return New JObject(New JProperty("code", code), New JProperty("time", DateTimeOffset.UtcNow.ToUnixTimeMilliseconds()), New JProperty("msg", message))
    End Function
End Module
