Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' レジストリに保存する文字列の暗号化・復号（AES）。暗号文は IV と暗号データを Base64 にしたもの。
''' </summary>
Class Crypt

    ''' <summary>
    ''' The salt is fixed and shared by every key derivation, so one key string always gives the
    ''' same AES key. Changing it makes every value encrypted earlier impossible to decrypt.
    ''' </summary>
    Private Shared ReadOnly Salt As Byte() = Encoding.UTF8.GetBytes("EveryDB.Crypt")

    ''' <summary>
    ''' Stretches key with PBKDF2 over 1000 iterations into 32 bytes, which selects AES-256. The IV
    ''' is set by the caller, and mode and padding stay at the Aes defaults.
    ''' </summary>
    Private Shared Function createAes(ByVal key As String) As Aes
        Dim aes As Aes = Aes.Create()
        Using derive As New Rfc2898DeriveBytes(key, Salt, 1000)
            aes.Key = derive.GetBytes(32)
        End Using
        Return aes
    End Function

    Public Shared Function EncryptString(ByVal text As String, ByVal key As String) As String
        Using aes As Aes = createAes(key)
            aes.GenerateIV()
            Using stream As New MemoryStream()
                ' The 16-byte IV goes out in clear ahead of the ciphertext, and DecryptString
                ' reads it back from that position.
                stream.Write(aes.IV, 0, aes.IV.Length)
                Using crypto As New CryptoStream(stream, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim data As Byte() = Encoding.UTF8.GetBytes(text)
                    crypto.Write(data, 0, data.Length)
                End Using
                ' This runs only after the CryptoStream is disposed, which writes the final padded
                ' block. For example, 3 UTF-8 bytes become a 16-byte IV plus one 16-byte block,
                ' which is 44 Base64 characters.
                Return Convert.ToBase64String(stream.ToArray())
            End Using
        End Using
    End Function

    Public Shared Function DecryptString(ByVal text As String, ByVal key As String) As String
        Dim data As Byte() = Convert.FromBase64String(text)
        Using aes As Aes = createAes(key)
            ' AES blocks are 128 bits, so the upper bound is 15 and the array holds 16 bytes,
            ' matching what EncryptString wrote first.
            Dim iv(aes.BlockSize \ 8 - 1) As Byte
            Array.Copy(data, iv, iv.Length)
            aes.IV = iv
            Using crypto As New CryptoStream(New MemoryStream(data, iv.Length, data.Length - iv.Length), aes.CreateDecryptor(), CryptoStreamMode.Read)
                Using reader As New StreamReader(crypto, Encoding.UTF8)
                    Return reader.ReadToEnd()
                End Using
            End Using
        End Using
    End Function

End Class
