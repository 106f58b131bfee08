Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Decifra le risposte cifrate del servizio (TripleDES, chiave ricavata con MD5 dalla chiave data).
''' </summary>
Public Class clsCryptoService
    Private ReadOnly _Chiave As Byte()

    Public Sub New(Chiave As String)
        Using md5 As New MD5CryptoServiceProvider
            _Chiave = md5.ComputeHash(Encoding.UTF8.GetBytes(Chiave))
        End Using
    End Sub

    Public Function DecryptData(TestoCifrato As String) As String
        Dim dati As Byte() = Convert.FromBase64String(TestoCifrato)
        Using des As New TripleDESCryptoServiceProvider With {.Key = _Chiave, .Mode = CipherMode.ECB, .Padding = PaddingMode.PKCS7}
            Return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(dati, 0, dati.Length))
        End Using
    End Function
End Class
