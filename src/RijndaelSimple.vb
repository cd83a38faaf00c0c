Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Symmetric encryption of text: the key is derived from the pass phrase and salt with the named
''' hash over the given iterations, the cipher is AES (Rijndael, 128-bit blocks) in CBC mode with
''' the 16-character init vector, and the result is Base64. Decrypt gives back what Encrypt was
''' given.
''' </summary>
Public Class RijndaelSimple
    Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(If(plainText, ""))
        Using cipher As RijndaelManaged = CreateCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            Dim cipherTextBytes As Byte() = cipher.CreateEncryptor().TransformFinalBlock(plainTextBytes, 0, plainTextBytes.Length)
            Return Convert.ToBase64String(cipherTextBytes)
        End Using
    End Function

    Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
        Using cipher As RijndaelManaged = CreateCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            Return Encoding.UTF8.GetString(cipher.CreateDecryptor().TransformFinalBlock(cipherTextBytes, 0, cipherTextBytes.Length))
        End Using
    End Function

    Private Shared Function CreateCipher(ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As RijndaelManaged
        Dim password As New Rfc2898DeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), passwordIterations, New HashAlgorithmName(hashAlgorithm))
        Dim cipher As New RijndaelManaged()
        cipher.Mode = CipherMode.CBC
        cipher.Key = password.GetBytes(keySize \ 8)
        cipher.IV = Encoding.ASCII.GetBytes(initVector)
        Return cipher
    End Function
End Class
