Option Strict Off
Imports System
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Class Rijndael
    Private Const passPhrase As String = "<passphrase>"        ' can be any string
    Private Const saltValue As String = "<salt>"        ' can be any string
    Private Const hashAlgorithm As String = "SHA1"             ' can be "MD5"
    Private Const passwordIterations As Integer = 2                 ' can be any number
    Private Const initVector As String = "@1B2c3D4e5F6g7H8" ' must be 16 bytes
    Private Const keySize As Integer = 256                ' can be 192 or 128
    'Encrypt
    Friend Shared Function Encrypt(ByVal plainText As String, _
                            ByVal passPhrase As String, _
                            ByVal saltValue As String, _
                            ByVal hashAlgorithm As String, _
                            ByVal passwordIterations As Integer, _
                            ByVal initVector As String, _
                            ByVal keySize As Integer) _
                    As String

        'Convert strings into byte arrays.
        'Let us assume that strings only contain ASCII codes.
        'If strings include Unicode characters, use Unicode, UTF7, or UTF8
        'encoding.
        Dim initVectorBytes As Byte()
        initVectorBytes = Encoding.ASCII.GetBytes(initVector)

        Dim saltValueBytes As Byte()
        saltValueBytes = Encoding.ASCII.GetBytes(saltValue)

        'Convert our plaintext into a byte array.
        'Let us assume that plaintext contains UTF8-encoded characters.

        Dim plainTextBytes As Byte()
        plainTextBytes = Encoding.UTF8.GetBytes(plainText)

        'First, we must create a password, from which the key will be derived.
        'This password will be generated from the specified passphrase and
        'salt value. The password will be created using the specified hash
        'algorithm. Password creation can be done in several iterations.

        Dim password As PasswordDeriveBytes
        password = New PasswordDeriveBytes(passPhrase, _
                                           saltValueBytes, _
                                           hashAlgorithm, _
                                           passwordIterations)

        'Use the password to generate pseudo-random bytes for the encryption
        'key. Specify the size of the key in bytes (instead of bits).

        Dim keyBytes As Byte()
        keyBytes = password.GetBytes(keySize / 8)

        'Create uninitialized Rijndael encryption object.
        Dim symmetricKey As RijndaelManaged
        symmetricKey = New RijndaelManaged()

        'It is reasonable to set encryption mode to Cipher Block Chaining
        '(CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = CipherMode.CBC

        'Generate encryptor from the existing key bytes and initialization 
        'vector. Key size will be defined based on the number of the key 
        'bytes.

        Dim encryptor As ICryptoTransform
        encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

        'Define memory stream which will be used to hold encrypted data.

        Dim memStream As MemoryStream
        memStream = New MemoryStream()

        'Define cryptographic stream.

        Dim cryptStream As CryptoStream
        cryptStream = New CryptoStream(memStream, _
                                        encryptor, _
                                        CryptoStreamMode.Write)

        'Start encrypting.

        cryptStream.Write(plainTextBytes, 0, plainTextBytes.Length)

        'Finish encrypting.

        cryptStream.FlushFinalBlock()

        'Convert our encrypted data from a memory stream into a byte array.

        Dim cipherTextBytes As Byte()
        cipherTextBytes = memStream.ToArray()

        'Close both streams.
        memStream.Close()
        cryptStream.Close()

        'Convert encrypted data into a base64-encoded string.

        Dim cipherText As String
        cipherText = Convert.ToBase64String(cipherTextBytes)
        'Return encrypted string.
        Return cipherText

    End Function
    'Decrypt
    Friend Shared Function Decrypt(ByVal cipherText As String, _
                            ByVal passPhrase As String, _
                            ByVal saltValue As String, _
                            ByVal hashAlgorithm As String, _
                            ByVal passwordIterations As Integer, _
                            ByVal initVector As String, _
                            ByVal keySize As Integer) _
        As String

        'Convert strings defining encryption key characteristics into byte
        'arrays. Let us assume that strings only contain ASCII codes.
        'If strings include Unicode characters, use Unicode, UTF7, or UTF8.
        Dim initVectorBytes As Byte()

        initVectorBytes = Encoding.ASCII.GetBytes(initVector)

        'Convert our salt into a byte array.
        Dim saltValueBytes As Byte()
        saltValueBytes = Encoding.ASCII.GetBytes(saltValue)

        'Convert our ciphertext into a byte array.
        Dim cipherTextBytes As Byte()
        cipherTextBytes = Convert.FromBase64String(cipherText)
        'First, we must create a password, from which the key will be 
        'derived. This password will be generated from the specified 
        'passphrase and salt value. The password will be created using
        'the specified hash algorithm. Password creation can be done in
        'several iterations.
        Dim password As PasswordDeriveBytes
        password = New PasswordDeriveBytes(passPhrase, _
                                           saltValueBytes, _
                                           hashAlgorithm, _
                                           passwordIterations)

        'Use the password to generate pseudo-random bytes for the encryption
        'key. Specify the size of the key in bytes (instead of bits).
        Dim keyBytes As Byte()
        keyBytes = password.GetBytes(keySize / 8)

        'Create uninitialized Rijndael encryption object.
        Dim symmetricKey As RijndaelManaged
        symmetricKey = New RijndaelManaged()

        'It is reasonable to set encryption mode to Cipher Block Chaining
        '(CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = CipherMode.CBC

        'Generate decryptor from the existing key bytes and initialization 
        'vector. Key size will be defined based on the number of the key 
        'bytes.
        Dim decryptor As ICryptoTransform
        decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

        'Define memory stream which will be used to hold encrypted data.

        Dim memStream As MemoryStream
        memStream = New MemoryStream(cipherTextBytes)

        'Define cryptographic stream.

        Dim cryptStream As CryptoStream
        cryptStream = New CryptoStream(memStream, _
                                        decryptor, _
                                        CryptoStreamMode.Read)

        'Since at this point we don't know what the size of decrypted data
        'will be, allocate the buffer long enough to hold ciphertext;
        'plaintext is never longer than ciphertext.
        Dim plainTextBytes As Byte()

        ReDim plainTextBytes(cipherTextBytes.Length)

        Dim decryptedByteCount As Integer
 
        'Start decrypting.
        decryptedByteCount = cryptStream.Read(plainTextBytes, _
                                               0, _
                                               plainTextBytes.Length)

        'Close both streams.
        memStream.Close()
        cryptStream.Close()

        'Convert decrypted data into a string.
        'Let us assume that the original plaintext string was UTF8-encoded.

        Dim plainText As String
        plainText = Encoding.UTF8.GetString(plainTextBytes, _
                                            0, _
                                            decryptedByteCount)

        'Return decrypted string.
        Return plainText

    End Function

    Friend Shared Function Encrypt(ByVal plainText As String) As String 'Advanced
        Dim sResult As String
        Try
            'Convert strings into byte arrays.
            'Let us assume that strings only contain ASCII codes.
            'If strings include Unicode characters, use Unicode, UTF7, or UTF8
            'encoding.

            Dim initVectorBytes As Byte()
            initVectorBytes = Encoding.ASCII.GetBytes(initVector)

            Dim saltValueBytes As Byte()
            saltValueBytes = Encoding.ASCII.GetBytes(saltValue)

            'Convert our plaintext into a byte array.
            'Let us assume that plaintext contains UTF8-encoded characters.

            Dim plainTextBytes As Byte()
            plainTextBytes = Encoding.UTF8.GetBytes(plainText)

            'First, we must create a password, from which the key will be derived.
            'This password will be generated from the specified passphrase and
            'salt value. The password will be created using the specified hash
            'algorithm. Password creation can be done in several iterations.

            Dim password As PasswordDeriveBytes
            password = New PasswordDeriveBytes(passPhrase, _
                                               saltValueBytes, _
                                               hashAlgorithm, _
                                               passwordIterations)

            'Use the password to generate pseudo-random bytes for the encryption
            'key. Specify the size of the key in bytes (instead of bits).

            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(keySize / 8)

            'Create uninitialized Rijndael encryption object.
            Dim symmetricKey As RijndaelManaged
            symmetricKey = New RijndaelManaged()

            'It is reasonable to set encryption mode to Cipher Block Chaining
            '(CBC). Use default options for other symmetric key parameters.
            symmetricKey.Mode = CipherMode.CBC

            'Generate encryptor from the existing key bytes and initialization 
            'vector. Key size will be defined based on the number of the key 
            'bytes.

            Dim encryptor As ICryptoTransform
            encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

            'Define memory stream which will be used to hold encrypted data.

            Dim memStream As MemoryStream
            memStream = New MemoryStream()

            'Define cryptographic stream.

            Dim cryptStream As CryptoStream
            cryptStream = New CryptoStream(memStream, _
                                            encryptor, _
                                            CryptoStreamMode.Write)

            'Start encrypting.

            cryptStream.Write(plainTextBytes, 0, plainTextBytes.Length)

            'Finish encrypting.

            cryptStream.FlushFinalBlock()

            'Convert our encrypted data from a memory stream into a byte array.

            Dim cipherTextBytes As Byte()
            cipherTextBytes = memStream.ToArray()

            'Close both streams.
            memStream.Close()
            cryptStream.Close()

            'Convert encrypted data into a base64-encoded string.

            Dim cipherText As String
            cipherText = Convert.ToBase64String(cipherTextBytes)
            'Return encrypted string.
            sResult = cipherText
        Catch ex As Exception
            sResult = plainText
        End Try
        Return sResult
    End Function
    Friend Shared Function Decrypt(ByVal cipherText As String) As String 'Advanced
        Dim sResult As String
        Try
            'Convert strings defining encryption key characteristics into byte
            'arrays. Let us assume that strings only contain ASCII codes.
            'If strings include Unicode characters, use Unicode, UTF7, or UTF8.
            Dim initVectorBytes As Byte()

            initVectorBytes = Encoding.ASCII.GetBytes(initVector)

            'Convert our salt into a byte array.
            Dim saltValueBytes As Byte()
            saltValueBytes = Encoding.ASCII.GetBytes(saltValue)

            'Convert our ciphertext into a byte array.
            Dim cipherTextBytes As Byte()
            cipherTextBytes = Convert.FromBase64String(cipherText)
            'First, we must create a password, from which the key will be 
            'derived. This password will be generated from the specified 
            'passphrase and salt value. The password will be created using
            'the specified hash algorithm. Password creation can be done in
            'several iterations.
            Dim password As PasswordDeriveBytes
            password = New PasswordDeriveBytes(passPhrase, _
                                               saltValueBytes, _
                                               hashAlgorithm, _
                                               passwordIterations)

            'Use the password to generate pseudo-random bytes for the encryption
            'key. Specify the size of the key in bytes (instead of bits).
            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(keySize / 8)

            'Create uninitialized Rijndael encryption object.
            Dim symmetricKey As RijndaelManaged
            symmetricKey = New RijndaelManaged()

            'It is reasonable to set encryption mode to Cipher Block Chaining
            '(CBC). Use default options for other symmetric key parameters.
            symmetricKey.Mode = CipherMode.CBC

            'Generate decryptor from the existing key bytes and initialization 
            'vector. Key size will be defined based on the number of the key 
            'bytes.
            Dim decryptor As ICryptoTransform
            decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

            'Define memory stream which will be used to hold encrypted data.

            Dim memStream As MemoryStream
            memStream = New MemoryStream(cipherTextBytes)

            'Define cryptographic stream.

            Dim cryptStream As CryptoStream
            cryptStream = New CryptoStream(memStream, _
                                            decryptor, _
                                            CryptoStreamMode.Read)

            'Since at this point we don't know what the size of decrypted data
            'will be, allocate the buffer long enough to hold ciphertext;
            'plaintext is never longer than ciphertext.
            Dim plainTextBytes As Byte()

            ReDim plainTextBytes(cipherTextBytes.Length)

            Dim decryptedByteCount As Integer

            'Start decrypting.
            decryptedByteCount = cryptStream.Read(plainTextBytes, _
                                                   0, _
                                                   plainTextBytes.Length)

            'Close both streams.
            memStream.Close()
            cryptStream.Close()

            'Convert decrypted data into a string.
            'Let us assume that the original plaintext string was UTF8-encoded.

            Dim plainText As String
            plainText = Encoding.UTF8.GetString(plainTextBytes, _
                                                0, _
                                                decryptedByteCount)
            'Return decrypted string.
            sResult = plainText
        Catch ex As Exception
            sResult = cipherText
        End Try
        Return sResult
    End Function

End Class
