Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts the remembered credentials and the query strings: Rijndael (AES) in CBC
''' mode, the key derived from pass phrase and salt, the result as Base64 text.
''' </summary>
Public Class RijndaelSimple

    ''' <summary>
    ''' Every caller passes these shared values, so Encrypt and Decrypt agree only while they stay
    ''' unchanged; values saved under earlier settings will not decrypt after a change.
    ''' </summary>
    Public Shared passPhrase As String = "Fs!C0llect0r@dm1n"
    Public Shared saltValue As String = "mdp$a1tV@lue"
    Public Shared hashAlgorithm As String = "SHA1"
    Public Shared passwordIterations As Integer = 2
    Public Shared initVector As String = "@1B2c3D4e5F6g7H8"
    ''' <summary>
    ''' Key length in bits; create_cipher takes keySize \ 8 bytes, so 256 gives a 32-byte key.
    ''' </summary>
    Public Shared keySize As Integer = 256

    Private Shared Function create_cipher(ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As RijndaelManaged
        ' The same pass phrase, salt, hash and iteration count always derive the same key bytes,
        ' which lets Decrypt reverse Encrypt.
        Dim password As New PasswordDeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), hashAlgorithm, passwordIterations)
        Dim cipher As New RijndaelManaged
        cipher.Mode = CipherMode.CBC
        cipher.Key = password.GetBytes(keySize \ 8)
        ' The default 128-bit block needs a 16-byte IV, so initVector must be 16 ASCII characters
        ' or this assignment throws.
        cipher.IV = Encoding.ASCII.GetBytes(initVector)
        Return cipher
    End Function

    Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        Using cipher As RijndaelManaged = create_cipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            ' Default padding fills whole 16-byte blocks; for example, 5 UTF-8 bytes become one
            ' block, or 24 Base64 characters.
            Return Convert.ToBase64String(cipher.CreateEncryptor().TransformFinalBlock(plainTextBytes, 0, plainTextBytes.Length))
        End Using
    End Function

    Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        ' Bad Base64 throws here, and a wrong key or IV usually throws in TransformFinalBlock, so
        ' callers must catch.
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
        Using cipher As RijndaelManaged = create_cipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)
            Return Encoding.UTF8.GetString(cipher.CreateDecryptor().TransformFinalBlock(cipherTextBytes, 0, cipherTextBytes.Length))
        End Using
    End Function

End Class
