Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts strings with Rijndael in ECB mode, keyed from an MD5 of the pass phrase.
''' Both methods must derive the key identically, or stored ciphertexts stop decrypting.
''' </summary>
Public Class clsCriptografia

    ''' <summary>
    ''' Método para encriptar una cadena
    ''' </summary>
    ''' <param name="input">Cadena que se desea encriptar</param>
    ''' <param name="pass">Cadena de encriptación</param>
    ''' <returns>Cadena encriptada</returns>
    ''' <remarks>Cadena encriptada en base 64</remarks>
    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            ' Builds a 32-byte key from the 16-byte MD5. Bytes 0-15 take the hash, then the second
            ' copy writes bytes 15-30, and byte 31 stays zero.
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            ' UTF-8 keeps accented characters, and gives the same bytes as ASCII for plain text.
            Dim Buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(input)
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return encrypted
        Catch
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Método para desencriptar una cadena
    ''' </summary>
    ''' <param name="input"></param>
    ''' <param name="pass"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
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
            ' Invalid Base64, or a wrong pass that fails the padding check, lands in the Catch and
            ' returns Nothing.
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.Encoding.UTF8.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted
        Catch
            Return Nothing
        End Try
    End Function

End Class
