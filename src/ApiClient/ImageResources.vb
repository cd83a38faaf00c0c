''' <summary>
''' PLACEHOLDER: the logo art is not part of this source; the About dialog shows a blank image.
''' </summary>
Namespace Global.ApiClient
Class ImageResources
    Public Shared ReadOnly Property Rentevex_Logo1 As System.Drawing.Bitmap
        Get
            Return New System.Drawing.Bitmap(1, 1)
        End Get
    End Property
End Class
End Namespace
