' Hands out the single shared RestApiClient instance through GetClient.
Imports TelleNo
Namespace Global.ApiClient
Class ClientProvider
    Public Function GetClient() As RestApiClient
        Return RestApiClient.GetInstance()
    End Function
End Class
End Namespace
