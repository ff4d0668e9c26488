Imports System.Security.Cryptography

Public Class Encrypt

    ' Encrypt a string using DES.
    ' The key is the first 8 characters of sKey.
    Public Shared Function EncryptString( _
        ByVal sText As String, _
        ByVal sKey As String) As String

        Dim Key() As Byte = {}

        Dim Iv As Byte() = {18, 52, 86, 120, 144, 171, 205, 239}
        Try
            Key = System.Text.Encoding.UTF8.GetBytes(Left(sKey, 8))

            Dim des As New DESCryptoServiceProvider

            Dim inputByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(sText)

            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()

            Dim cs As New CryptoStream(ms, des.CreateEncryptor(Key, Iv), CryptoStreamMode.Write)

            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()

            Return Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ' Decrypt a string using DES.
    ' The key is the first 8 characters of sKey.
    Public Shared Function DecryptString( _
        ByVal sText As String, _
        ByVal sKey As String) As String

        Dim Key() As Byte = {}

        Dim Iv As Byte() = {18, 52, 86, 120, 144, 171, 205, 239}
        Dim inputByteArray() As Byte = New Byte(sText.Length) {}

        Try
            Key = System.Text.Encoding.UTF8.GetBytes(Left(sKey, 8))

            Dim des As New DESCryptoServiceProvider

            inputByteArray = Convert.FromBase64String(sText)

            Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()

            Dim cs As CryptoStream = New CryptoStream(ms, des.CreateDecryptor(Key, Iv), CryptoStreamMode.Write)

            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()

            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8

            Return encoding.GetString(ms.ToArray)
        Catch ex As Exception
            Return ""
        End Try

    End Function
    'Encrypt a Text String to Encrypt_MD5 string
    Friend Shared Function Encrypt_MD5(ByVal SourceText As String) As String

        Try
            'Create an encoding object to ensure the encoding standard for the source text
            Dim Ue As New System.Text.UnicodeEncoding
            'Retrieve a byte array based on the source text
            Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)
            'Instantiate an MD5 Provider object
            Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
            'Compute the hash Value from the source 
            Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)
            'And convert it to String format for return
            Return Convert.ToBase64String(ByteHash)
        Catch ex As Exception
            Return SourceText
        End Try

    End Function

End Class
