Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Computes MD5 digests of strings and files and returns them as lowercase hex or Base64 text. The
''' string methods differ in how they turn text into bytes (UTF-16, ASCII or UTF-8), so one input
''' can give different digests depending on the method called. MD5CalcString and MD5CalcFile share
''' ByteArrayToString for hex output, while the other methods format inline. Each call creates its
''' own provider and no state is kept between calls.
''' </summary>
Public Class MD5

    ''' <summary>
    ''' The 16-byte digest of the UTF-16 bytes becomes a 24-character Base64 string ending in "==".
    ''' </summary>
    Private Function GenerateHash(ByVal SourceText As String) As String
        'Create an encoding object to ensure the encoding standard for the source text 
        Dim Ue As New UnicodeEncoding()
        'Retrieve a byte array based on the source text 
        Dim ByteSourceText As Byte() = Ue.GetBytes(SourceText)
        'Instantiate an MD5 Provider object 
        Dim Md5 As New MD5CryptoServiceProvider()
        'Compute the hash value from the source 
        Dim ByteHash As Byte() = Md5.ComputeHash(ByteSourceText)
        'And convert it to String format for return 
        Return Convert.ToBase64String(ByteHash)
    End Function
    Public Function getMD5Hash(ByVal strToHash As String) As String
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        ' ASCII encoding turns every non-ASCII character into '?', so different non-ASCII strings
        ' can hash alike.
        Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""
        For Each b As Byte In bytesToHash
            ' "x2" pads each byte to two lowercase digits (10 becomes "0a"), giving 32 characters
            ' in all.
            strResult += b.ToString("x2")
        Next
        Return strResult
    End Function
    Public Function b(ByVal number As String) As String
        Dim aSCIIEncoding1 As ASCIIEncoding = New ASCIIEncoding()
        Dim bytesOfNumber As Byte() = aSCIIEncoding1.GetBytes(number)
        Dim mD5CryptoServiceProvider1 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        Dim numberMD5 As Byte() = mD5CryptoServiceProvider1.ComputeHash(bytesOfNumber)
        ' tmp is an untyped Object starting as Nothing, which & treats as an empty string, so the
        ' result equals getMD5Hash for the same input.
        Dim tmp
        For Each byteValue As Byte In numberMD5
            tmp = tmp & byteValue.ToString("x2")
        Next
        Return tmp
    End Function
    Private Function getFileMd5(ByVal filePath As String) As String
        ' Reads the whole file into memory, unlike MD5CalcFile, which hashes from a stream.
        Dim bytesToHash() As Byte = System.IO.File.ReadAllBytes(filePath)
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        bytesToHash = md5Obj.ComputeHash(bytesToHash)
        Return Convert.ToBase64String(bytesToHash)
    End Function
    Public Function MD5CalcString(strData As String) As String
        Dim objMD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim arrData() As Byte
        Dim arrHash() As Byte

        '-- change string to byte array
        arrData = System.Text.Encoding.UTF8.GetBytes(strData)

        '-- calculate md5
        arrHash = objMD5.ComputeHash(arrData)

        '-- release
        objMD5 = Nothing

        ' Matches getMD5Hash and b only for pure ASCII text, where the UTF-8 and ASCII bytes
        ' agree.
        Return ByteArrayToString(arrHash)
    End Function

    Private Function ByteArrayToString(arrInput() As Byte) As String
        Dim s As New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            s.Append(arrInput(i).ToString("X2"))
        Next
        ' Uppercase "X2" followed by ToLower gives the same text as "x2".
        Return s.ToString().ToLower()
    End Function

    Public Function MD5CalcFile(filepath As String) As String

        ' FileMode.Open throws if the file is missing, and both Using blocks dispose their objects
        ' even on the early Return.
        Using reader As New System.IO.FileStream(filepath, IO.FileMode.Open, IO.FileAccess.Read)
            Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                Dim hash() As Byte = md5.ComputeHash(reader)
                Return ByteArrayToString(hash)
            End Using
        End Using
    End Function

End Class
