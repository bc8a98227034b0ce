''' <summary>
''' Turns a string into Base64 AES text and back, using a key derived from a pass phrase. Both
''' methods derive the key the same way, so text from AES_Encrypt decrypts only with the same pass.
''' ECB mode uses no IV, so equal input and pass always give equal output.
''' </summary>
Public Class clsCriptografia


    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            ' MD5 yields 16 bytes. The two copies fill bytes 0 to 15 and then 15 to 30, so byte 15
            ' is overwritten and byte 31 stays 0, giving a 32-byte key.
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash _
                                (System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Call Array.Copy(temp, 0, hash, 0, 16)
            Call Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            Dim Buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(input)
            ' The default padding rounds up to whole 16-byte blocks, so a 3-byte input gives 16
            ' bytes, which is 24 Base64 characters.
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return encrypted
        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' A Function that decrypt the input using AES Algorithm
    ''' </summary>
    ''' <param name="input">The string to Decrypt</param>
    ''' <param name="pass">The key to Decrypt from input text</param>
    ''' <returns>Decrypted String</returns>
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            ' Input that is not Base64, or a pass that yields a different key, throws here or at
            ' TransformFinalBlock, so AES_Decrypt returns Nothing.
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.Encoding.UTF8.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
