Namespace Global.ApiClient
''' <summary>
''' Serialises as {"state": ...} under a request's "data".
''' </summary>
Class StateWrapper(Of T)
    Public state As T
    Public Sub New(ByVal state As T)
        Me.state = state
    End Sub
End Class
End Namespace
