Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Utilities
    ''' <summary>
    ''' Two-way encryption of texts: AES with a key derived (SHA-256) from a passphrase, a random IV
    ''' in front of the cipher text, Base64 out. The QueryString pair uses the library's own
    ''' passphrase and URL-safe Base64, so the result can go into a link as it is.
    ''' </summary>
    Public Class Encryption64

        Private Const QueryStringPassphrase As String = "eTimeTrackLiteLibrary.QueryString"

        Public Shared Function Encrypt(ByVal strText As String, ByVal strKey As String) As String
            Return Convert.ToBase64String(EncryptBytes(Encoding.UTF8.GetBytes(strText), strKey))
        End Function

        ''' <summary>Throws when the text was not made by Encrypt with the same key.</summary>
        Public Shared Function Decrypt(ByVal strText As String, ByVal strKey As String) As String
            Return Encoding.UTF8.GetString(DecryptBytes(Convert.FromBase64String(strText), strKey))
        End Function

        Public Shared Function Encrypt_QueryString(ByVal strText As String) As String
            Dim strBase64 As String = Convert.ToBase64String(EncryptBytes(Encoding.UTF8.GetBytes(strText), QueryStringPassphrase))
            Return strBase64.TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
        End Function

        Public Shared Function Decrypt_QueryString(ByVal strText As String) As String
            Dim strBase64 As String = strText.Replace("-"c, "+"c).Replace("_"c, "/"c)
            strBase64 = strBase64.PadRight(strBase64.Length + (4 - strBase64.Length Mod 4) Mod 4, "="c)
            Return Encoding.UTF8.GetString(DecryptBytes(Convert.FromBase64String(strBase64), QueryStringPassphrase))
        End Function

        Private Shared Function EncryptBytes(ByVal arrPlain() As Byte, ByVal strKey As String) As Byte()
            Using objAes As Aes = Aes.Create()
                objAes.Key = DeriveKey(strKey)
                objAes.GenerateIV()
                Using msCipher As New MemoryStream()
                    msCipher.Write(objAes.IV, 0, objAes.IV.Length)
                    Using csEncrypt As New CryptoStream(msCipher, objAes.CreateEncryptor(), CryptoStreamMode.Write)
                        csEncrypt.Write(arrPlain, 0, arrPlain.Length)
                    End Using
                    Return msCipher.ToArray()
                End Using
            End Using
        End Function

        Private Shared Function DecryptBytes(ByVal arrCipher() As Byte, ByVal strKey As String) As Byte()
            Using objAes As Aes = Aes.Create()
                Dim arrIV(objAes.BlockSize \ 8 - 1) As Byte
                If arrCipher.Length <= arrIV.Length Then
                    Throw New CryptographicException("The text is not an encrypted value.")
                End If
                Array.Copy(arrCipher, arrIV, arrIV.Length)
                objAes.Key = DeriveKey(strKey)
                objAes.IV = arrIV
                Using objDecryptor As ICryptoTransform = objAes.CreateDecryptor()
                    Return objDecryptor.TransformFinalBlock(arrCipher, arrIV.Length, arrCipher.Length - arrIV.Length)
                End Using
            End Using
        End Function

        Private Shared Function DeriveKey(ByVal strKey As String) As Byte()
            Using objSha As SHA256 = SHA256.Create()
                Return objSha.ComputeHash(Encoding.UTF8.GetBytes(strKey))
            End Using
        End Function

    End Class
End Namespace
