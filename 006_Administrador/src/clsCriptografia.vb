Imports System.Security
Imports System.Text
Imports System.Security.Cryptography

Public Class clsCriptografia
    ''' <summary>
    ''' Encrypts the UTF-8 bytes of input with a 256-bit key derived from pass and returns Base64
    ''' text; any exception, for example a Nothing input, yields Nothing instead of an error.
    ''' </summary>
    Public Function AES_Encrypt(ByVal input As String, _
   ByVal pass As String) As String
        Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            Dim hash(31) As Byte
            ' The key comes from the MD5 digest of the ASCII bytes of pass, copied into a 32-byte
            ' array. AES_Decrypt repeats exactly the same layout, so any change here must be made
            ' in both, or existing ciphertext will no longer decrypt.
            Dim temp As Byte() = Hash_AES.ComputeHash(ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            ' ECB with the default padding means the same input and pass always give the same
            ' output.
            AES.Mode = CipherMode.ECB
            Dim DESEncrypter As ICryptoTransform = AES.CreateEncryptor
            Dim Buffer As Byte() = Encoding.UTF8.GetBytes(input)
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock( _
            Buffer, 0, Buffer.Length))
            Return encrypted
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function AES_Decrypt(ByVal input As String, _
       ByVal pass As String) As String
        Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash(ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = CipherMode.ECB
            Dim DESDecrypter As ICryptoTransform = AES.CreateDecryptor
            ' Text that is not valid Base64, or that was encrypted with another pass, usually
            ' throws here or in TransformFinalBlock and ends up as Nothing.
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = Encoding.UTF8.GetString(DESDecrypter.TransformFinalBlock( _
            Buffer, 0, Buffer.Length))
            Return decrypted
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
