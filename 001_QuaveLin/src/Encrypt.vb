''' <summary>
''' Turns strings into Base64 DES ciphertext and back, and makes a Base64 MD5 hash. EncryptString
''' and DecryptString undo each other only with the same first eight key characters and the fixed IV
''' that both declare, with text read and written as UTF-8. Both use the provider's default CBC mode
''' and PKCS7 padding. Any exception inside their Try blocks, such as a key that does not give
''' exactly 8 bytes, returns an empty string instead of raising. Encrypt_MD5 is one-way and has no
''' reverse.
''' </summary>
Public Class Encrypt

    Public Shared Function EncryptString(ByVal sText As String, ByVal sKey As String) As String
        Dim EncryptionKey() As Byte = {}
        Dim iv() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            ' DES needs exactly 8 key bytes. A key under 8 characters, or one with multi-byte
            ' UTF-8 characters, makes CreateEncryptor throw and the result empty.
            EncryptionKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sKey, 8))
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider
            Dim inputByteArray() As Byte
            inputByteArray = System.Text.Encoding.UTF8.GetBytes(sText)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(EncryptionKey, iv), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock writes the padded last block. Output is always a whole number of
            ' 8-byte blocks: 5 bytes of text give 8 bytes (12 Base64 characters), and 8 bytes give
            ' 16 bytes (24 characters).
            cs.FlushFinalBlock()
            EncryptString = Convert.ToBase64String(ms.ToArray)
        Catch
            EncryptString = ""
        End Try
    End Function

    Public Shared Function DecryptString(ByVal sText As String, ByVal sKey As String) As String
        Dim EncryptionKey() As Byte = {}
        Dim iv() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim buffer(sText.Length) As Byte

        Try
            EncryptionKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sKey, 8))
            Dim des As New System.Security.Cryptography.DESCryptoServiceProvider

            ' Text that is not valid Base64 throws here and the result is empty.
            buffer = Convert.FromBase64String(sText)
            Dim ms As New System.IO.MemoryStream
            Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(EncryptionKey, iv), System.Security.Cryptography.CryptoStreamMode.Write)
            cs.Write(buffer, 0, buffer.Length)
            ' Flushing checks and strips the padding; a wrong key or IV usually fails this check,
            ' so an empty string comes back.
            cs.FlushFinalBlock()
            DecryptString = System.Text.Encoding.UTF8.GetString(ms.ToArray)
        Catch
            DecryptString = ""
        End Try
    End Function

    Friend Shared Function Encrypt_MD5(ByVal SourceText As String) As String
        Try
            Dim Ue As New System.Text.UnicodeEncoding
            ' UnicodeEncoding gives UTF-16 little-endian bytes, so the hash differs from one taken
            ' over UTF-8. The 16-byte MD5 always encodes to 24 Base64 characters.
            Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)
            Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)
            Encrypt_MD5 = Convert.ToBase64String(ByteHash)
        Catch ex As Exception
            Encrypt_MD5 = ""
        End Try
    End Function
End Class
