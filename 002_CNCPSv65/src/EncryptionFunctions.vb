Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Text encryption and hashing for the program's own licence data (Licensing_Code and
''' frmResetLicense). StringEncrypt and StringDecrypt are exact inverses for the same key, and the
''' cipher text is printable Base64, so it can be kept in a user setting and in the licence backup
''' file. GetHash gives a fixed string of lower-case letters for any text.
''' </summary>
Module EncryptionFunctions

#Region "Encryption"
    ''' <summary>
    ''' Encrypts PlainText with AES under a key and IV derived from Key, and returns the result as
    ''' Base64 text. Nothing is treated as "".
    ''' </summary>
    Public Function StringEncrypt(ByVal PlainText As String, ByVal Key As String) As String
        Dim PlainBytes() As Byte = Encoding.UTF8.GetBytes(If(PlainText, ""))
        Using AesAlg As Aes = CreateAes(Key)
            Using Encryptor As ICryptoTransform = AesAlg.CreateEncryptor()
                Return Convert.ToBase64String(Encryptor.TransformFinalBlock(PlainBytes, 0, PlainBytes.Length))
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The inverse of StringEncrypt. Text that StringEncrypt did not make with the same key (bad
    ''' Base64, bad padding or bytes that are not UTF-8) gives "" instead of an exception, because
    ''' user-typed codes reach it where no caller catches errors.
    ''' </summary>
    Public Function StringDecrypt(ByVal CipherText As String, ByVal Key As String) As String
        Try
            Dim CipherBytes() As Byte = Convert.FromBase64String(If(CipherText, "").Trim())
            Using AesAlg As Aes = CreateAes(Key)
                Using Decryptor As ICryptoTransform = AesAlg.CreateDecryptor()
                    Dim PlainBytes() As Byte = Decryptor.TransformFinalBlock(CipherBytes, 0, CipherBytes.Length)
                    Return New UTF8Encoding(False, True).GetString(PlainBytes)
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' AES-256 in CBC mode: the key is the SHA-256 of Key, the IV the first 16 bytes of the SHA-256
    ''' of the reversed Key, so the same Key always gives the same cipher.
    ''' </summary>
    Private Function CreateAes(ByVal Key As String) As Aes
        Dim KeyText As String = If(Key, "")
        Dim AesAlg As Aes = Aes.Create()
        Using Sha As SHA256 = SHA256.Create()
            AesAlg.Key = Sha.ComputeHash(Encoding.UTF8.GetBytes(KeyText))
            Dim IV(15) As Byte
            Array.Copy(Sha.ComputeHash(Encoding.UTF8.GetBytes(StrReverse(KeyText))), IV, 16)
            AesAlg.IV = IV
        End Using
        AesAlg.Mode = CipherMode.CBC
        AesAlg.Padding = PaddingMode.PKCS7
        Return AesAlg
    End Function
#End Region

#Region "Hashing"
    ''' <summary>
    ''' Returns 32 lower-case letters (a-z, no digits) from the SHA-256 of the text: each hash byte
    ''' picks one letter. The same text always gives the same hash.
    ''' </summary>
    Public Function GetHash(ByVal Text As String) As String
        Dim HashBytes() As Byte
        Using Sha As SHA256 = SHA256.Create()
            HashBytes = Sha.ComputeHash(Encoding.UTF8.GetBytes(If(Text, "")))
        End Using
        Dim sb As New StringBuilder(HashBytes.Length)
        For Each b As Byte In HashBytes
            sb.Append(ChrW(AscW("a"c) + (b Mod 26)))
        Next
        Return sb.ToString()
    End Function
#End Region

End Module
