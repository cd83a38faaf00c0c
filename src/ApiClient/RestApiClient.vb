' Keeps one shared RestClient and posts signed JSON requests to a fixed path. BaseUrl and
' Credentials must be set before GetInstance, which creates the single instance on first use.
' PostSigned then serializes, signs and sends each request dictionary.
Imports TelleNo
Imports System
Imports RestSharp
Imports Newtonsoft.Json
Namespace Global.ApiClient
Class RestApiClient
    Dim httpClient As RestClient
    Public Shared BaseUrl As String = Nothing
    Public Shared Credentials As RestApiClient.ApiCredentials = Nothing
    Private Shared instance As RestApiClient = Nothing
    Private Sub New()
        httpClient = New RestClient(BaseUrl)
    End Sub
    ''' <summary>
    ''' BaseUrl is read only when the instance is first built, while Credentials are read on every
    ''' post.
    ''' </summary>
    Public Shared Function GetInstance() As RestApiClient
        If BaseUrl Is Nothing OrElse Credentials Is Nothing Then
            Throw New Exception("Incorrect Parameters")
        End If
        If instance Is Nothing Then
            instance = New RestApiClient()
        End If
        Return instance
    End Function
    Public Function PostSigned(value As Object) As RestSharp.IRestResponse
        ' Any exception yields Nothing instead of a response.
        Try
            Dim request As RestRequest = New RestRequest("open/yolink/v2/api", DataFormat.Json)
            Dim body = JsonConvert.SerializeObject(value)
            ' This is the MD5 of the JSON text followed by CSSecKey. BitConverter gives
            ' "AB-12-...", so removing the dashes and lowercasing leaves 32 hex characters.
            Dim body_hash As String = BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.Default.GetBytes(body & Credentials.CSSecKey))).Replace("-", "").ToLower()
            request.AddParameter("body", body, RestSharp.ParameterType.RequestBody)
            request.AddHeader("Content-Type", "body")
            request.AddHeader(StringTable.GetString(31991), Credentials.CSID)
            request.AddHeader("accept", "application/json")
            request.AddHeader("Sign", body_hash)
            Dim response As IRestResponse = httpClient.Post(request)
            Return response
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    Public Class ApiCredentials
        Public Sub New(ByVal CSID As String, ByVal CSSecKey As String)
            Me.CSID = CSID
            Me.CSSecKey = CSSecKey
        End Sub
        Public Property CSID As String
        Public Property CSSecKey As String
    End Class
End Class
End Namespace
