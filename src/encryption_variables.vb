''' <summary>
''' The one set of parameters that RijndaelSimple uses for the settings file, Devices.xml, the
''' status files and the licence request. A standard Module, so its members are also read bare.
''' </summary>
Public Module encryption_variables
    Public passPhrase As String = "TelleNo-Settings-Pass"
    Public saltValue As String = "TelleNo-Salt-Value"
    Public hashAlgorithm As String = "SHA1"
    Public passwordIterations As Integer = 2
    Public initVector As String = "@1B2c3D4e5F6g7H8"
    Public keySize As Integer = 256
End Module
