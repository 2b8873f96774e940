Imports Newtonsoft.Json
Imports System.Data
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System

Partial Public Class exchange
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Response.ContentType = "text/plain"
        Try
            Dim SerialNumber As String = Request.QueryString("SN")
            ' Only POST bodies are read; any other method goes straight to the OK reply.
            If Request.HttpMethod = "POST" Then
                Try
                    Dim byData() As Byte
                    Dim lintTotalBytes As Int32
                    Dim lintBytesRead As Int32
                    Dim strInputData As String
                    Dim result As String = ""
                    lintTotalBytes = Request.InputStream.Length
                    ' If the stream length differs from the declared Content-Length, the request
                    ' ends with an error line instead of OK.
                    If Request.InputStream.Length <> Request.ContentLength Then
                        Response.Write("Error Occured" & vbCr)
                        Response.Flush()
                        Response.End()
                    End If
                    ReDim byData(lintTotalBytes)
                    lintBytesRead = 0
                    Do While lintBytesRead < lintTotalBytes
                        ' Reads in chunks of at most 2048 bytes, advancing by the count each Read
                        ' returns. For example, a 5000-byte body is read as 2048, 2048 and 904.
                        lintBytesRead += Request.InputStream.Read(byData, lintBytesRead, Math.Min(2048, lintTotalBytes - lintBytesRead))
                    Loop
                    Dim FileLength = Request.ContentLength

                    strInputData = System.Text.Encoding.ASCII.GetString(byData)


                Catch ex As System.Threading.ThreadAbortException
                    ' Response.End and Redirect abort the thread. Rethrowing keeps that abort from
                    ' being caught as an ordinary error and turned into a redirect.
                    Throw
                Catch ex As Exception
                    Response.Redirect("aaaaaaaaaaa.aspx")
                End Try

            End If
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Response.Redirect("aaaaaaaaaaa.aspx")
        End Try
        ' Every request that reaches this point is answered with OK followed by a carriage return.
        Response.Write("OK" & vbCr)
        Response.Flush()
        Response.End()
    End Sub

End Class
