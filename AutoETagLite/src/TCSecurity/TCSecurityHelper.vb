Imports System.Security.Cryptography
Imports System.Text

Namespace Global.TCSecurity

    ''' <summary>
    ''' Triple DES (CBC, PKCS7) for the card and bank details saved in Setup: Encrypt3DES gives
    ''' Base64 text and Decrypt3DES turns it back. The key and IV are derived from a fixed phrase,
    ''' so what one install saves only it and its copies can read.
    ''' </summary>
    Public Class TCSecurityHelper
        Private Const KeyPhrase As String = "AutoETagLite saved payment details"

        Private Function CreateAlgorithm() As TripleDES
            Dim algorithm As TripleDES = TripleDES.Create()
            Using sha As SHA256 = SHA256.Create()
                Dim hash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(KeyPhrase))
                algorithm.Key = hash.Take(24).ToArray()
                algorithm.IV = hash.Skip(24).Take(8).ToArray()
            End Using
            Return algorithm
        End Function

        Public Function Encrypt3DES(ByVal value As String) As String
            Using algorithm As TripleDES = CreateAlgorithm(), encryptor As ICryptoTransform = algorithm.CreateEncryptor()
                Dim plain() As Byte = Encoding.UTF8.GetBytes(value)
                Return Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length))
            End Using
        End Function

        Public Function Decrypt3DES(ByVal value As String) As String
            Using algorithm As TripleDES = CreateAlgorithm(), decryptor As ICryptoTransform = algorithm.CreateDecryptor()
                Dim cipher() As Byte = Convert.FromBase64String(value)
                Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipher, 0, cipher.Length))
            End Using
        End Function

    End Class

End Namespace
