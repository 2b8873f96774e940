Imports System.Security.Cryptography
Imports System.Text

Namespace Utilities
    ''' <summary>One-way form in which login passwords are stored and compared.</summary>
    Public Class EncryptPassword
        ''' <summary>The SHA-256 hash of the password's UTF-8 bytes, in Base64.</summary>
        Public Shared Function getEncryptedPassword(ByVal strPassword As String) As String
            Using objSha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(objSha.ComputeHash(Encoding.UTF8.GetBytes(strPassword)))
            End Using
        End Function
    End Class
End Namespace
