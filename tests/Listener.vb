Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' Plays, on 127.0.0.1, an outside server the program talks to (an SMTP server, an SMS gateway or
''' web site over HTTP, an FTP server) and records what it receives; tests point the program's
''' settings at its Port.
''' Received holds, for SMTP, each mail as "To: ...", "Subject: ..." and its decoded body; for HTTP,
''' each request as "METHOD /path?query" and its body; for FTP, each stored file as "STOR /path" and
''' its contents (a line break between the two parts); it holds no files to send (RETR: 550 File not found).
''' </summary>
Public Class Listener
    Implements IDisposable

    Private ReadOnly objListener As TcpListener
    Private ReadOnly strKind As String
    Public Property HttpResponse As String = "OK"
    Public ReadOnly Received As New List(Of String)

    Private Sub New(ByVal strServerKind As String, Optional ByVal nPort As Integer = 0)
        strKind = strServerKind
        objListener = New TcpListener(IPAddress.Loopback, nPort)
        ' A fixed port is taken again by the next test, while the last one's connections still wait out.
        objListener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        objListener.Start()
        Dim objThread As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        objThread.Start()
    End Sub

    Public Shared Function Smtp() As Listener
        Return New Listener("SMTP")
    End Function

    ''' <summary>An HTTP server on a free port, or on nPort (the site's proxy for the outside hosts is on SITE_PROXY_PORT).</summary>
    Public Shared Function Http(Optional ByVal strResponse As String = "OK", Optional ByVal nPort As Integer = 0) As Listener
        Return New Listener("HTTP", nPort) With {.HttpResponse = strResponse}
    End Function

    Public Shared Function Ftp() As Listener
        Return New Listener("FTP")
    End Function

    Public ReadOnly Property Port As Integer
        Get
            Return CType(objListener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>What was received, once it holds at least nCount items or the time is up.</summary>
    Public Function WaitFor(Optional ByVal nCount As Integer = 1, Optional ByVal nSeconds As Integer = 20) As List(Of String)
        Dim dtEnd As Date = Now.AddSeconds(nSeconds)
        Do
            SyncLock Received
                If Received.Count >= nCount OrElse Now > dtEnd Then
                    Return New List(Of String)(Received)
                End If
            End SyncLock
            Thread.Sleep(100)
        Loop
    End Function

    Private Sub Record(ByVal strItem As String)
        SyncLock Received
            Received.Add(strItem)
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        Try
            Do
                Dim objClient As TcpClient = objListener.AcceptTcpClient()
                Dim objThread As New Thread(Sub() Serve(objClient)) With {.IsBackground = True}
                objThread.Start()
            Loop
        Catch ex As Exception
            ' Stopped.
        End Try
    End Sub

    Private Sub Serve(ByVal objClient As TcpClient)
        Try
            Using objStream As NetworkStream = objClient.GetStream()
                Select Case strKind
                    Case "SMTP" : ServeSmtp(objStream)
                    Case "HTTP" : ServeHttp(objStream)
                    Case Else : ServeFtp(objStream)
                End Select
            End Using
            objClient.Close()
        Catch ex As Exception
            ' The client went away.
        End Try
    End Sub

#Region "Line protocol"

    Private Shared Function ReadLine(ByVal objStream As Stream) As String
        Dim objLine As New List(Of Byte)
        Do
            Dim nByte As Integer = objStream.ReadByte()
            If nByte < 0 Then
                Return If(objLine.Count = 0, Nothing, Encoding.UTF8.GetString(objLine.ToArray()))
            End If
            If nByte = 10 Then
                Return Encoding.UTF8.GetString(objLine.ToArray()).TrimEnd(ChrW(13))
            End If
            objLine.Add(CByte(nByte))
        Loop
    End Function

    Private Shared Sub Reply(ByVal objStream As Stream, ByVal strLine As String)
        Dim arrBytes As Byte() = Encoding.UTF8.GetBytes(strLine & vbCrLf)
        objStream.Write(arrBytes, 0, arrBytes.Length)
        objStream.Flush()
    End Sub

#End Region

#Region "SMTP"

    Private Sub ServeSmtp(ByVal objStream As Stream)
        Reply(objStream, "220 localhost ready")
        Do
            Dim strLine As String = ReadLine(objStream)
            If strLine Is Nothing Then Exit Do
            Dim strCommand As String = strLine.Split(" "c)(0).ToUpperInvariant()
            Select Case strCommand
                Case "EHLO", "HELO" : Reply(objStream, "250 localhost")
                Case "DATA"
                    Reply(objStream, "354 end with .")
                    Dim objData As New StringBuilder
                    Do
                        Dim strDataLine As String = ReadLine(objStream)
                        If strDataLine Is Nothing OrElse strDataLine = "." Then Exit Do
                        objData.Append(If(strDataLine.StartsWith(".."), strDataLine.Substring(1), strDataLine)).Append(vbCrLf)
                    Loop
                    Record(DecodeMail(objData.ToString()))
                    Reply(objStream, "250 queued")
                Case "QUIT"
                    Reply(objStream, "221 bye")
                    Exit Do
                Case Else : Reply(objStream, "250 OK")
            End Select
        Loop
    End Sub

    ''' <summary>A mail's To and Subject headers and its body, decoded from its transfer encoding.</summary>
    Private Shared Function DecodeMail(ByVal strMail As String) As String
        Dim nBody As Integer = strMail.IndexOf(vbCrLf & vbCrLf)
        Dim strHeaders As String = Regex.Replace(strMail.Substring(0, Math.Max(nBody, 0)), "\r\n[ \t]+", " ")
        Dim strBody As String = If(nBody < 0, "", strMail.Substring(nBody + 4))
        Dim strEncoding As String = Regex.Match(strHeaders, "^Content-Transfer-Encoding:\s*(\S+)", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Groups(1).Value.ToLowerInvariant()
        If strEncoding = "base64" Then
            strBody = Encoding.UTF8.GetString(Convert.FromBase64String(strBody.Replace(vbCrLf, "")))
        ElseIf strEncoding = "quoted-printable" Then
            strBody = Regex.Replace(strBody, "=\r\n", "")
            strBody = Encoding.UTF8.GetString(Regex.Replace(strBody, "=([0-9A-F]{2})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16))).Select(Function(c) CByte(AscW(c) And 255)).ToArray())
        End If
        Dim strTo As String = Regex.Match(strHeaders, "^To:\s*(.*)$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Groups(1).Value.Trim()
        Dim strSubject As String = Regex.Match(strHeaders, "^Subject:\s*(.*)$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Groups(1).Value.Trim()
        strSubject = Regex.Replace(strSubject, "=\?[^?]+\?([BbQq])\?([^?]*)\?=", Function(m) If(m.Groups(1).Value.ToUpperInvariant() = "B", Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(2).Value)), m.Groups(2).Value.Replace("_", " ")))
        Return "To: " & strTo & vbLf & "Subject: " & strSubject & vbLf & strBody
    End Function

#End Region

#Region "HTTP"

    Private Sub ServeHttp(ByVal objStream As Stream)
        Dim strRequestLine As String = ReadLine(objStream)
        If strRequestLine Is Nothing Then Exit Sub
        Dim dictHeaders As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Do
            Dim strLine As String = ReadLine(objStream)
            If String.IsNullOrEmpty(strLine) Then Exit Do
            Dim nColon As Integer = strLine.IndexOf(":"c)
            If nColon > 0 Then dictHeaders(strLine.Substring(0, nColon).Trim()) = strLine.Substring(nColon + 1).Trim()
        Loop
        If dictHeaders.ContainsKey("Expect") Then Reply(objStream, "HTTP/1.1 100 Continue" & vbCrLf)
        Dim objBody As New MemoryStream
        If dictHeaders.ContainsKey("Content-Length") Then
            CopyBytes(objStream, objBody, CInt(dictHeaders("Content-Length")))
        ElseIf dictHeaders.ContainsKey("Transfer-Encoding") Then
            Do
                Dim nChunk As Integer = Convert.ToInt32(ReadLine(objStream).Split(";"c)(0).Trim(), 16)
                If nChunk = 0 Then Exit Do
                CopyBytes(objStream, objBody, nChunk)
                ReadLine(objStream)
            Loop
        End If
        Dim arrParts As String() = strRequestLine.Split(" "c)
        Record(arrParts(0) & " " & arrParts(1) & vbLf & Encoding.UTF8.GetString(objBody.ToArray()))
        Dim arrResponse As Byte() = Encoding.UTF8.GetBytes(HttpResponse)
        Reply(objStream, "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & arrResponse.Length & vbCrLf & "Connection: close" & vbCrLf)
        objStream.Write(arrResponse, 0, arrResponse.Length)
    End Sub

    Private Shared Sub CopyBytes(ByVal objFrom As Stream, ByVal objTo As Stream, ByVal nCount As Integer)
        Dim arrBuffer(8191) As Byte
        Do While nCount > 0
            Dim nRead As Integer = objFrom.Read(arrBuffer, 0, Math.Min(arrBuffer.Length, nCount))
            If nRead <= 0 Then Exit Do
            objTo.Write(arrBuffer, 0, nRead)
            nCount -= nRead
        Loop
    End Sub

#End Region

#Region "FTP"

    Private Sub ServeFtp(ByVal objStream As Stream)
        Dim objData As TcpListener = Nothing
        Dim strDirectory As String = "/"
        Reply(objStream, "220 localhost FTP ready")
        Do
            Dim strLine As String = ReadLine(objStream)
            If strLine Is Nothing Then Exit Do
            Dim nSpace As Integer = strLine.IndexOf(" "c)
            Dim strCommand As String = If(nSpace < 0, strLine, strLine.Substring(0, nSpace)).ToUpperInvariant()
            Dim strArgument As String = If(nSpace < 0, "", strLine.Substring(nSpace + 1))
            Select Case strCommand
                Case "USER" : Reply(objStream, "331 password please")
                Case "PASS" : Reply(objStream, "230 logged in")
                Case "SYST" : Reply(objStream, "215 UNIX Type: L8")
                Case "PWD", "XPWD" : Reply(objStream, "257 """ & strDirectory & """")
                Case "CWD"
                    strDirectory = If(strArgument.StartsWith("/"), strArgument, strDirectory.TrimEnd("/"c) & "/" & strArgument)
                    Reply(objStream, "250 OK")
                Case "TYPE", "MODE", "STRU", "OPTS" : Reply(objStream, "200 OK")
                Case "MKD" : Reply(objStream, "257 """ & strArgument & """ created")
                Case "RETR", "SIZE" : Reply(objStream, "550 File not found")
                Case "PASV", "EPSV"
                    objData = New TcpListener(IPAddress.Loopback, 0)
                    objData.Start()
                    Dim nPort As Integer = CType(objData.LocalEndpoint, IPEndPoint).Port
                    If strCommand = "PASV" Then
                        Reply(objStream, "227 Entering Passive Mode (127,0,0,1," & (nPort \ 256) & "," & (nPort Mod 256) & ")")
                    Else
                        Reply(objStream, "229 Entering Extended Passive Mode (|||" & nPort & "|)")
                    End If
                Case "STOR", "APPE", "LIST", "NLST"
                    If objData Is Nothing Then
                        Reply(objStream, "425 use PASV first")
                        Continue Do
                    End If
                    Reply(objStream, "150 opening data connection")
                    Using objDataClient As TcpClient = objData.AcceptTcpClient(), objDataStream As NetworkStream = objDataClient.GetStream()
                        If strCommand = "STOR" OrElse strCommand = "APPE" Then
                            Dim objContents As New MemoryStream
                            objDataStream.CopyTo(objContents)
                            Dim strPath As String = If(strArgument.StartsWith("/"), strArgument, strDirectory.TrimEnd("/"c) & "/" & strArgument)
                            Record("STOR " & strPath & vbLf & Encoding.UTF8.GetString(objContents.ToArray()))
                        End If
                    End Using
                    objData.Stop()
                    objData = Nothing
                    Reply(objStream, "226 transfer complete")
                Case "QUIT"
                    Reply(objStream, "221 bye")
                    Exit Do
                Case Else : Reply(objStream, "502 not implemented")
            End Select
        Loop
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        objListener.Stop()
    End Sub

End Class
