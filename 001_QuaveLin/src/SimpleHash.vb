Imports System
Imports System.Text
Imports System.Security.Cryptography
Public Class SimpleHash 'Advanced
    Public Enum Algorithm
        SHA1
        SHA256
        SHA384
        SHA512
        MD5
    End Enum
    Friend Shared LANRERO_BYTE As Byte() = Encoding.UTF8.GetBytes("<salt>")
    Friend Shared Function ComputeHash(ByVal plainText As String, ByVal useHashAlgorithm As Algorithm, ByVal saltBytes As Byte()) As String

        ' If salt is not specified, generate it
        If (saltBytes Is Nothing) Then

            ' Define min and max salt sizes.
            Dim minSaltSize As Integer
            Dim maxSaltSize As Integer
            minSaltSize = 4
            maxSaltSize = 8
            ' Generate a random number for the size of the salt.
            Dim rand As Random = New Random()
            Dim saltSize As Integer
            saltSize = rand.Next(minSaltSize, maxSaltSize) - 1

            ' Allocate a byte array, which will hold the salt.
            saltBytes = New Byte(saltSize) {}

            ' Initialize a random number generator.
            Dim rng As RNGCryptoServiceProvider = New RNGCryptoServiceProvider()

            ' Fill the salt with cryptographically strong byte values.
            rng.GetNonZeroBytes(saltBytes)
        End If

        ' Convert plain text into a byte array.
        Dim plainTextBytes As Byte()

        plainTextBytes = Encoding.UTF8.GetBytes(plainText)

        ' Allocate array, which will hold plain text and salt.
        Dim plainTextWithSaltBytes As Byte() = _
            New Byte(plainTextBytes.Length + saltBytes.Length - 1) {}

        ' Copy plain text bytes into resulting array.
        Dim I As Integer

        For I = 0 To plainTextBytes.Length - 1
            plainTextWithSaltBytes(I) = plainTextBytes(I)
        Next I

        ' Append salt bytes to the resulting array.
        For I = 0 To saltBytes.Length - 1
            plainTextWithSaltBytes(plainTextBytes.Length + I) = saltBytes(I)
        Next I
        Dim hash As HashAlgorithm

        ' Select hashing algorithm.
        Select Case useHashAlgorithm
            Case Algorithm.SHA1
                hash = New SHA1Managed()
            Case Algorithm.SHA256
                hash = New SHA256Managed()
            Case Algorithm.SHA384
                hash = New SHA384Managed()

            Case Algorithm.SHA512
                hash = New SHA512Managed()

            Case Algorithm.MD5
                hash = New MD5CryptoServiceProvider()

            Case Else
                hash = New MD5CryptoServiceProvider()

        End Select
        ' Compute hash value of our plain text with appended salt.
        Dim hashBytes As Byte()
        hashBytes = hash.ComputeHash(plainTextWithSaltBytes)
        ' Create array which will hold hash and original salt bytes.
        Dim hashWithSaltBytes(hashBytes.Length + saltBytes.Length - 1) As Byte

        ' Copy hash bytes into resulting array.
        For I = 0 To hashBytes.Length - 1
            hashWithSaltBytes(I) = hashBytes(I)
        Next I

        ' Append salt bytes to the result.
        For I = 0 To saltBytes.Length - 1
            hashWithSaltBytes(hashBytes.Length + I) = saltBytes(I)
        Next I

        ' Convert result into a base64-encoded string.
        Dim hashValue As String
        hashValue = Convert.ToBase64String(hashWithSaltBytes)

        Return hashValue

    End Function

    Friend Shared Function VerifyHash(ByVal plainText As String, ByVal useHashAlgorithm As Algorithm, ByVal hashValue As String) As Boolean

        ' Convert base64-encoded hash value into a byte array.
        Dim hashWithSaltBytes As Byte()
        hashWithSaltBytes = Convert.FromBase64String(hashValue)

        ' We must know size of hash (without salt).
        Dim hashSizeInBits, hashSizeInBytes As Integer

        ' Size of hash is based on the specified algorithm.
        Select Case useHashAlgorithm

            Case Algorithm.SHA1
                hashSizeInBits = 160
            Case Algorithm.SHA256
                hashSizeInBits = 256
            Case Algorithm.SHA384

                hashSizeInBits = 384
            Case Algorithm.SHA512
                hashSizeInBits = 512
            Case Algorithm.MD5

                hashSizeInBits = 128
            Case Else
                hashSizeInBits = 128
        End Select
        ' Convert size of hash from bits to bytes.
        hashSizeInBytes = hashSizeInBits / 8

        ' Make sure that the specified hash value is long enough.
        If (hashWithSaltBytes.Length < hashSizeInBytes) Then
            VerifyHash = False
            Exit Function
        End If

        ' Allocate array to hold original salt bytes retrieved from hash.
        Dim saltBytes(hashWithSaltBytes.Length - hashSizeInBytes - 1) As Byte

        ' Copy salt from the end of the hash to the new array.
        For I As Integer = 0 To saltBytes.Length - 1
            saltBytes(I) = hashWithSaltBytes(hashSizeInBytes + I)
        Next I
        ' Compute a new hash string.
        Dim expectedHashString As String
        expectedHashString = ComputeHash(plainText, useHashAlgorithm, saltBytes)
        ' If the computed hash matches the specified hash,
        ' the plain text value must be correct.
        VerifyHash = (hashValue = expectedHashString)

    End Function

End Class
