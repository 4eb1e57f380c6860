Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the card and account details sent with a lab-test payment (form_MainRibbon
''' payNewLabTest). DES in CBC mode with the 8-byte key and IV agreed with the payment service,
''' given in base64 as the AppSettings PaymentDESKey and PaymentDESIV; the result is base64 text.
''' </summary>
Public Class DES

    Public Shared Function encrypt(ByVal value As String) As String
        Dim key As String = ConfigurationManager.AppSettings("PaymentDESKey")
        Dim iv As String = ConfigurationManager.AppSettings("PaymentDESIV")
        If String.IsNullOrEmpty(key) OrElse String.IsNullOrEmpty(iv) Then
            Throw New ConfigurationErrorsException("The payment encryption settings PaymentDESKey and PaymentDESIV are not set.")
        End If

        Using provider As New DESCryptoServiceProvider, output As New MemoryStream
            Using cryptStream As New CryptoStream(output, provider.CreateEncryptor(Convert.FromBase64String(key), Convert.FromBase64String(iv)), CryptoStreamMode.Write)
                Dim plainBytes As Byte() = Encoding.UTF8.GetBytes(If(value, ""))
                cryptStream.Write(plainBytes, 0, plainBytes.Length)
                cryptStream.FlushFinalBlock()
            End Using
            Return Convert.ToBase64String(output.ToArray())
        End Using
    End Function

End Class
