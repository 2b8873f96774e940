Namespace Utilities
    ''' <summary>A user as a face device posts it in JSON (code and name in Base64 of UTF-8 text).</summary>
    Public Class UsersData
        Public Property UserCode As String = ""
        Public Property UserName As String = ""
        Public Property CardNumber As String = ""
        Public Property UserPhotoBase64string As String = ""
    End Class
End Namespace
