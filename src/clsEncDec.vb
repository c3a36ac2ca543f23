Imports System
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

Public Class clsEncDec

    Public Shared Function Encrypt(ByVal plainText As String) As String
        If plainText Is Nothing Then
            plainText = ""
        End If

        'passphrase can be anything you chose to store.
        'So make sure you know it and keep it safe!
        Dim passPhrase As String = "yourPassPhrase"

        'salt can be anything you chose it as as well
        Dim saltValue As String = "mySaltValue"

        'Specifies the hash algorithm to use for password generation. Possible values are "MD5" and "SHA1".
        Dim hashMethod As String = "SHA1"

        'Specifies the number of password iterations.
        Dim passwordIterations As Integer = 2

        'Specifies the initialization vector (IV). IV is required to encrypt the first block of plaintext. Its length must match the block size of the underlying symmetric algorithm in bytes (16 for Rijndael).
        'NOTE: Changing this value will cause the function to be unable to decrypt values encrypted with a previous IV.
        Dim initVector As String = "@1B2c3D4e5F6g7H8" '16bytes

        'Specifies the key size in bits. Possible values are 128, 192 and 256.
        Dim keySize As Integer = 256

        Dim initVectorBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(saltValue)

        'Convert our plainText into a byte array. 
        'Let us assume that plain text contains UTF8-encoded characters. 
        Dim plainTextBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(plainText)

        ' First, we must create a password, from which the key will be derived. 
        ' This password will be generated from the specified passphrase and  
        ' salt value. The password will be created using the specified hash  
        ' algorithm. Password creation can be done in several iterations. 
        Dim password As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, saltValueBytes, hashMethod, passwordIterations)

        ' Use the password to generate pseudo-random bytes for the encryption 
        ' key. Specify the size of the key in bytes (instead of bits).  
        Dim keyBytes() As Byte = password.GetBytes(keySize \ 8)

        Dim symmetricKey As RijndaelManaged = New RijndaelManaged()

        ' It is reasonable to set encryption mode to Cipher Block Chaining  
        ' (CBC). Use default options for other symmetric key parameters. 
        symmetricKey.Mode = CipherMode.CBC

        ' Generate encryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key  
        ' bytes. 
        Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

        ' Define memory stream which will be used to hold encrypted data.
        Dim memoryStream As MemoryStream = New MemoryStream()

        ' Define cryptographic stream used for encryption. 
        Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)

        ' Start encrypting. 
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

        ' Finish encrypting. 
        cryptoStream.FlushFinalBlock()

        ' Convert our encrypted data from a memory stream into a byte array. 
        Dim cipherTextBytes() As Byte = memoryStream.ToArray()

        ' Close both streams. 
        memoryStream.Close()
        cryptoStream.Close()

        ' Convert encrypted data into a base64-encoded string.
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

        ' Return encrypted string.
        Encrypt = cipherText
    End Function

    Public Shared Function Decrypt(ByVal cipherText As String) As String
        If cipherText = "" Then Return ""

        'passphrase can be anything you chose to store.
        'So make sure you know it and keep it safe!
        Dim passPhrase As String = "yourPassPhrase"

        'salt can be anything you chose it as as well
        Dim saltValue As String = "mySaltValue"

        'Specifies the hash algorithm to use for password generation. Possible values are "MD5" and "SHA1".
        Dim hashMethod As String = "SHA1"

        'Specifies the number of password iterations.
        Dim passwordIterations As Integer = 2

        'Specifies the initialization vector (IV). IV is required to encrypt the first block of plaintext. Its length must match the block size of the underlying symmetric algorithm in bytes (16 for Rijndael).
        'NOTE: Changing this value will cause the function to be unable to decrypt values encrypted with a previous IV.
        Dim initVector As String = "@1B2c3D4e5F6g7H8" '16bytes

        'Specifies the key size in bits. Possible values are 128, 192 and 256.
        Dim keySize As Integer = 256

        Dim initVectorBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(saltValue)

        ' Convert our base64-encoded cipherText into a byte array. 
        Dim cipherTextBytes() As Byte = Convert.FromBase64String(cipherText)

        ' First, we must create a password, from which the key will be  
        ' derived. This password will be generated from the specified  
        ' passphrase and salt value. The password will be created using 
        ' the specified hash algorithm. Password creation can be done in 
        ' several iterations.
        Dim password As PasswordDeriveBytes = New PasswordDeriveBytes(passPhrase, saltValueBytes, hashMethod, passwordIterations)

        ' Use the password to generate pseudo-random bytes for the encryption 
        ' key. Specify the size of the key in bytes (instead of bits). 
        Dim keyBytes() As Byte = password.GetBytes(keySize \ 8)

        Dim symmetricKey As RijndaelManaged = New RijndaelManaged()

        ' It is reasonable to set encryption mode to Cipher Block Chaining  
        ' (CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = CipherMode.CBC

        ' Generate decryptor from the existing key bytes and initialization  
        ' vector. Key size will be defined based on the number of the key  
        ' bytes.
        Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

        ' Define memory stream which holds the encrypted data. 
        Dim memoryStream As MemoryStream = New MemoryStream(cipherTextBytes)

        ' Define cryptographic stream used for decryption.
        Dim cryptoStream As CryptoStream = New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)

        ' Since at this point we don't know what the size of decrypted data 
        ' will be, allocate the buffer long enough to hold ciphertext; 
        ' plaintext is never longer than ciphertext.
        Dim plainTextBytes(cipherTextBytes.Length - 1) As Byte

        ' Start decrypting.
        Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

        ' Close both streams. 
        memoryStream.Close()
        cryptoStream.Close()

        ' Convert decrypted data into a string.  
        ' Let us assume that the original plaintext string was UTF8-encoded. 
        Dim plainText As String = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

        ' Return decrypted string.
        Decrypt = plainText
    End Function
End Class
