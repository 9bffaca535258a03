Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class TripleDES
    Private key() As Byte = Encoding.ASCII.GetBytes("KEY_PLACEHOLDER_24_BYTES")
    Private init_vector() As Byte = Encoding.ASCII.GetBytes("IV_PLACE")
    Function Encrypt(ByVal plainText As String) As Byte()
        Try
            'Translates our text value into a byte array.
            Dim enc As UTF8Encoding = New UTF8Encoding
            Dim bytesIn() As Byte = enc.GetBytes(plainText)

            'Creates the TripleDES provider.
            Dim desProvider As New TripleDESCryptoServiceProvider
            Dim encryptor As ICryptoTransform = desProvider.CreateEncryptor(key, init_vector)

            'This is where the encrypted information will be stored.
            Dim memStreamToReceiveData As New MemoryStream

            'This is where the data gets encrypted.
            Dim encryptedStream As New CryptoStream( _
                memStreamToReceiveData, _
                encryptor, _
                CryptoStreamMode.Write)

            encryptedStream.Write(bytesIn, 0, bytesIn.Length)

            encryptedStream.FlushFinalBlock()

            'Sets the position of the stream to zero.
            memStreamToReceiveData.Position = 0

            'Create a byte array that will contain all the encrypted information.
            Dim bytesBackToCaller(memStreamToReceiveData.Length() - 1) As Byte

            'Read all the encrypted information from the stream.
            memStreamToReceiveData.Read(bytesBackToCaller, 0, memStreamToReceiveData.Length())

            encryptedStream.Close()

            Encrypt = bytesBackToCaller

        Catch ex As System.Security.Cryptography.CryptographicException
            Throw New System.Security.Cryptography.CryptographicException(ex.Message & vbCrLf & _
                                                                           "Error encrypting Information.")

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & _
                                "Error encrypting Information.")
        End Try
    End Function
    Function Decrypt(ByVal inputInBytes() As Byte) As String
        Try

            Dim enc As UTF8Encoding = New UTF8Encoding

            'Creates the TripleDES provider.
            Dim desProvider As New TripleDESCryptoServiceProvider
            Dim decryptor As ICryptoTransform = desProvider.CreateDecryptor(key, init_vector)

            'This is where the decrypted information will be stored.
            Dim memStreamToReceiveData As New MemoryStream

            'This is where the data gets decrypted.
            Dim DecryptedStream As New CryptoStream( _
                memStreamToReceiveData, _
                decryptor, _
                CryptoStreamMode.Write)

            DecryptedStream.Write(inputInBytes, 0, inputInBytes.Length)

            DecryptedStream.FlushFinalBlock()

            'Sets the position of the stream to zero.
            memStreamToReceiveData.Position = 0

            'Create a byte array that will contain all the decrypted information.
            Dim bytesBackToCaller(memStreamToReceiveData.Length() - 1) As Byte

            'Read all the decrypted information from the stream.
            memStreamToReceiveData.Read(bytesBackToCaller, 0, memStreamToReceiveData.Length())

            'End Decryption process.
            DecryptedStream.Close()

            Decrypt = enc.GetString(bytesBackToCaller)


        Catch ex As System.Security.Cryptography.CryptographicException
            Throw New System.Security.Cryptography.CryptographicException(ex.Message & vbCrLf & _
                                                                           "Error decrypting Information.")

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & _
                                "Error decrypting Information.")
        End Try
    End Function

    Function ToHex(ByVal ba() As Byte) As String
        If ba Is Nothing OrElse ba.Length = 0 Then
            Return ""
        End If

        Dim hex As New StringBuilder
        For Each b As Byte In ba
            hex.Append(String.Format("{0:X2}", b))
        Next

        Return hex.ToString
    End Function

    Function FromHex(ByVal hexEncoded As String) As Byte()
        If hexEncoded Is Nothing OrElse hexEncoded.Length = 0 Then
            Return Nothing
        End If

        Try
            Dim l As Integer = Convert.ToInt32(hexEncoded.Length / 2)
            Dim b(l - 1) As Byte
            For i As Integer = 0 To l - 1
                b(i) = Convert.ToByte(hexEncoded.Substring(i * 2, 2), 16)
            Next
            Return b
        Catch ex As Exception
            Throw New FormatException( _
              "The provided string does not appear to be Hex encoded:" & _
              Environment.NewLine & hexEncoded & _
              Environment.NewLine, ex)
        End Try
    End Function

End Class
