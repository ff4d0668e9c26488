Public Class MD5
    Private Function GenerateHash(ByVal SourceText As String) As String
        'Create an encoding object to ensure the encoding standard for the source text
        Dim Ue As New System.Text.UnicodeEncoding

        'Retrieve a byte array based on the source text
        Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)

        'Instantiate an MD5 Provider object
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        'Compute the hash value from the source
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)

        'And convert it to String format for return
        Return Convert.ToBase64String(ByteHash)
    End Function


    Public Function getMD5Hash(ByVal strToHash As String) As String
        'step 1, calculate MD5 hash from input
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        'step 2, convert byte array to hex string
        Dim strResult As String = ""
        Dim b As Byte
        For Each b In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    Public Function g(ByVal number As String) As String
        Dim calculatedmd5hash As Object

        Dim arr As Byte() = (New System.Text.ASCIIEncoding).GetBytes(number)
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim hashvalue As Byte() = md5.ComputeHash(arr)


        For Each b As Byte In hashvalue
            calculatedmd5hash &= b.ToString("x2")
        Next

        Return calculatedmd5hash
    End Function

    Private Function getFileMd5(ByVal filePath As String) As String
        'Load the file into a byte array
        Dim ByteSourceText() As Byte = IO.File.ReadAllBytes(filePath)

        'Instantiate an MD5 Provider object
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        'Compute the hash value from the source
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)

        'And convert it to String format for return
        Return Convert.ToBase64String(ByteHash)
    End Function


    ''' <summary>
    ''' <para>Calculate the MD5 hash of a string.</para>
    ''' </summary>
    Public Function MD5CalcString(strData As String) As String
        ' MD5 hasher object.
        Dim hasher As New Security.Cryptography.MD5CryptoServiceProvider
        ' Convert input string to bytes.
        Dim byteData() As Byte = Text.Encoding.UTF8.GetBytes(strData)
        ' Compute the hash.
        Dim bytesHash() As Byte = hasher.ComputeHash(byteData)
        Return ByteArrayToString(bytesHash)
    End Function

    Private Function ByteArrayToString(arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For nCtr = 0 To arrInput.Length - 1 Step 1
            sb.Append(arrInput(nCtr).ToString("X2"))
        Next

        Return sb.ToString.ToLower
    End Function


    ''' <summary>
    ''' <para>Calculate the MD5 hash of a file.</para>
    ''' </summary>
    Public Function MD5CalcFile(filepath As String) As String
        Using reader As New IO.FileStream(filepath, IO.FileMode.Open, IO.FileAccess.Read)
            Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()

                Dim hash() As Byte = md5.ComputeHash(reader)
                Return ByteArrayToString(hash)

            End Using
        End Using
    End Function
End Class
