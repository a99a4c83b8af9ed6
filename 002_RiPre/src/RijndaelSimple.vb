Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Rijndael (AES) encryption of one line of text, with a key derived from a passphrase and a salt.
''' The result is Base64, so each encrypted value stays on one line of a settings file.
''' </summary>
Public Class RijndaelSimple

    ''' <summary>
    ''' Encodes the text as UTF-8, encrypts it with the key from CreaChiave, and uses the ASCII
    ''' bytes of initVector as the IV. That vector must give one block's worth of bytes, which is 16
    ''' for RijndaelManaged's default 128-bit block. Otherwise CreateEncryptor throws.
    ''' </summary>
    Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        Using symmetricKey As RijndaelManaged = CreaChiave(passPhrase, saltValue, hashAlgorithm, passwordIterations, keySize)
            Using memoryStream As New MemoryStream()
                Using cryptoStream As New CryptoStream(memoryStream, symmetricKey.CreateEncryptor(symmetricKey.Key, Encoding.ASCII.GetBytes(initVector)), CryptoStreamMode.Write)
                    cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
                    ' Writes the final padded block. Without it, ToArray would miss the last block
                    ' and Decrypt would fail. The Return reads the array before the Using blocks
                    ' dispose the streams.
                    cryptoStream.FlushFinalBlock()
                    Return Convert.ToBase64String(memoryStream.ToArray())
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Reverses Encrypt, and every argument must match the ones used to encrypt. A different
    ''' passphrase, salt, hash, iteration count, vector or key size usually surfaces as a
    ''' CryptographicException on the padding, not as wrong text.
    ''' </summary>
    Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
        Using symmetricKey As RijndaelManaged = CreaChiave(passPhrase, saltValue, hashAlgorithm, passwordIterations, keySize)
            Using memoryStream As New MemoryStream(cipherTextBytes)
                Using cryptoStream As New CryptoStream(memoryStream, symmetricKey.CreateDecryptor(symmetricKey.Key, Encoding.ASCII.GetBytes(initVector)), CryptoStreamMode.Read)
                    Using reader As New StreamReader(cryptoStream, Encoding.UTF8)
                        ' Reads the decrypted bytes back as UTF-8, matching the encoding Encrypt
                        ' used.
                        Return reader.ReadToEnd()
                    End Using
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The same passphrase, salt, hash name and iteration count always derive the same key. That
    ''' determinism is what lets Decrypt rebuild the key Encrypt used.
    ''' </summary>
    Private Shared Function CreaChiave(ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal keySize As Integer) As RijndaelManaged
        Dim password As New PasswordDeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), hashAlgorithm, passwordIterations)
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        ' keySize is in bits and GetBytes takes bytes, so 256 gives 32 bytes. Rijndael accepts
        ' 128, 192 or 256.
        symmetricKey.Key = password.GetBytes(keySize \ 8)
        Return symmetricKey
    End Function

End Class
