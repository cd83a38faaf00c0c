''' <summary>
''' STAND-IN: the program's own string table is not part of this source, so this class decodes
''' nothing. GetString gives back the key's number as text (36201 gives "36201").
''' </summary>
Namespace Global.ApiClient
Public Class StringTable
    Public Shared Function GetString(ByVal key As Integer) As String
        Return key.ToString()
    End Function
End Class
End Namespace
