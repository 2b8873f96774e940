Imports System.Net
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Drives the running sites as a browser does: keeps cookies (session, AuthToken), sends the
''' Referer the pages check, and posts a page's form back with its hidden fields
''' (__VIEWSTATE, __EVENTVALIDATION...), its controls' current values and __EVENTTARGET.
''' </summary>
Public Class SiteClient

    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8090")

    Private ReadOnly objCookies As New CookieContainer()
    Private ReadOnly objHttp As HttpClient

    ''' <summary>The page last loaded, and its address after redirects; a download's type, charset and bytes.</summary>
    Public Property Html As String = ""
    Public Property Url As Uri
    Public Property ContentType As String = ""
    Public Property CharSet As String = ""
    Public Property Content As Byte()

    Public Sub New()
        objHttp = New HttpClient(New HttpClientHandler With {.CookieContainer = objCookies, .AllowAutoRedirect = True})
        objHttp.Timeout = TimeSpan.FromMinutes(3)
    End Sub

    Public Function Cookie(ByVal strName As String) As String
        Dim objCookie As Cookie = objCookies.GetCookies(New Uri(BaseUrl))(strName)
        Return If(objCookie Is Nothing, Nothing, objCookie.Value)
    End Function

    ''' <summary>Loads a page; the referer is the page loaded before it (none for the first).</summary>
    Public Function [Get](ByVal strPath As String) As String
        Dim objRequest As New HttpRequestMessage(HttpMethod.Get, Resolve(strPath))
        Return Send(objRequest)
    End Function

    ''' <summary>
    ''' Posts the current page's form back: every input and select keeps its value unless given in
    ''' arrFields (name, value pairs; Nothing leaves the field out, as an unchecked box);
    ''' strEventTarget names the control that raised the postback.
    ''' A button is "clicked" by passing its name with its caption.
    ''' </summary>
    Public Function PostBack(ByVal strEventTarget As String, ByVal ParamArray arrFields As String()) As String
        ' Encoded here, as Mono's FormUrlEncodedContent refuses a value of over 32766 characters (a large __VIEWSTATE).
        Return Post(New StringContent(String.Join("&", PostedFields(strEventTarget, arrFields).Select(Function(kv) WebUtility.UrlEncode(kv.Key) & "=" & WebUtility.UrlEncode(kv.Value))),
            Encoding.UTF8, "application/x-www-form-urlencoded"))
    End Function

    ''' <summary>
    ''' PostBack as the page's script manager sends it for a control in an update panel (a partial
    ''' postback, strPanelAndControl "UpdatePanel1|btn_OK"): the answer holds the panels' new content.
    ''' </summary>
    Public Function AsyncPostBack(ByVal strScriptManager As String, ByVal strPanelAndControl As String, ByVal ParamArray arrFields As String()) As String
        blnAsync = True
        Try
            Return PostBack("", arrFields.Concat({strScriptManager, strPanelAndControl, "__ASYNCPOST", "true"}).ToArray())
        Finally
            blnAsync = False
        End Try
    End Function

    Private blnAsync As Boolean

    ''' <summary>PostBack as a form with a file input sends it (multipart), the file in strFileField.</summary>
    Public Function PostBackFile(ByVal strFileField As String, ByVal strFileName As String, ByVal arrFile As Byte(), ByVal strEventTarget As String, ByVal ParamArray arrFields As String()) As String
        Dim objContent As New MultipartFormDataContent
        For Each kvField As KeyValuePair(Of String, String) In PostedFields(strEventTarget, arrFields)
            objContent.Add(FormPart(Encoding.UTF8.GetBytes(kvField.Value), kvField.Key, Nothing))
        Next
        objContent.Add(FormPart(arrFile, strFileField, strFileName))
        Return Post(objContent)
    End Function

    Private Shared Function FormPart(ByVal arrValue As Byte(), ByVal strName As String, ByVal strFileName As String) As ByteArrayContent
        Dim objPart As New ByteArrayContent(arrValue)
        objPart.Headers.ContentDisposition = New Headers.ContentDispositionHeaderValue("form-data") With {.Name = """" & strName & """"}
        If strFileName IsNot Nothing Then
            objPart.Headers.ContentDisposition.FileName = """" & strFileName & """"
            objPart.Headers.ContentType = New Headers.MediaTypeHeaderValue("application/octet-stream")
        End If
        Return objPart
    End Function

    Private Function PostedFields(ByVal strEventTarget As String, ByVal arrFields As String()) As Dictionary(Of String, String)
        Dim dictFields As Dictionary(Of String, String) = FormFields()
        dictFields("__EVENTTARGET") = strEventTarget
        dictFields("__EVENTARGUMENT") = ""
        For nIndex As Integer = 0 To arrFields.Length - 1 Step 2
            If arrFields(nIndex + 1) Is Nothing Then
                dictFields.Remove(arrFields(nIndex))
            Else
                dictFields(arrFields(nIndex)) = arrFields(nIndex + 1)
            End If
        Next
        Return dictFields
    End Function

    Private Function Post(ByVal objContent As HttpContent) As String
        Dim strAction As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""", RegexOptions.IgnoreCase).Groups(1).Value)
        Dim objRequest As New HttpRequestMessage(HttpMethod.Post, New Uri(Url, strAction))
        objRequest.Content = objContent
        Return Send(objRequest)
    End Function

    Private Function Send(ByVal objRequest As HttpRequestMessage) As String
        If Url IsNot Nothing Then
            objRequest.Headers.Referrer = Url
        End If
        If blnAsync Then
            objRequest.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        Using objResponse As HttpResponseMessage = objHttp.SendAsync(objRequest).Result
            Content = objResponse.Content.ReadAsByteArrayAsync().Result
            ContentType = If(objResponse.Content.Headers.ContentType Is Nothing, "", objResponse.Content.Headers.ContentType.MediaType)
            CharSet = If(objResponse.Content.Headers.ContentType Is Nothing, "", objResponse.Content.Headers.ContentType.CharSet)
            Url = objResponse.RequestMessage.RequestUri
        End Using
        Html = Encoding.UTF8.GetString(Content)
        Return Html
    End Function

    Private Function Resolve(ByVal strPath As String) As Uri
        If strPath.StartsWith("http") Then
            Return New Uri(strPath)
        End If
        Return New Uri(New Uri(BaseUrl), strPath)
    End Function

    ''' <summary>The values the current page's form would post (checked boxes and selected options only).</summary>
    Public Function FormFields() As Dictionary(Of String, String)
        Dim dictFields As New Dictionary(Of String, String)
        For Each objInput As Match In Regex.Matches(Html, InputTag, RegexOptions.IgnoreCase)
            Dim strName As String = Attribute(objInput.Value, "name")
            Dim strType As String = Attribute(objInput.Value, "type").ToLower()
            If strName = "" OrElse strType = "submit" OrElse strType = "button" OrElse strType = "image" Then Continue For
            If (strType = "checkbox" OrElse strType = "radio") AndAlso Not Regex.IsMatch(objInput.Value, "\bchecked\b", RegexOptions.IgnoreCase) Then Continue For
            dictFields(strName) = If(strType = "checkbox" AndAlso Attribute(objInput.Value, "value") = "", "on", Attribute(objInput.Value, "value"))
        Next
        For Each objSelect As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim strName As String = Attribute(objSelect.Groups(1).Value, "name")
            ' A list shows its first item when none is selected, unless it allows several.
            Dim blnMultiple As Boolean = Regex.IsMatch(objSelect.Groups(1).Value, "\bmultiple\b", RegexOptions.IgnoreCase)
            Dim objOptions As MatchCollection = Regex.Matches(objSelect.Groups(2).Value, "<option\b([^>]*)>", RegexOptions.IgnoreCase)
            For Each objOption As Match In objOptions
                If Regex.IsMatch(objOption.Value, "\bselected\b", RegexOptions.IgnoreCase) OrElse Not (blnMultiple OrElse dictFields.ContainsKey(strName)) Then
                    dictFields(strName) = Attribute(objOption.Groups(1).Value, "value")
                End If
            Next
        Next
        ' A browser drops the line break that opens a textarea's text.
        For Each objArea As Match In Regex.Matches(Html, "<textarea\b([^>]*)>\r?\n?(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            dictFields(Attribute(objArea.Groups(1).Value, "name")) = WebUtility.HtmlDecode(objArea.Groups(2).Value)
        Next
        Return dictFields
    End Function

    ''' <summary>The value of the input with this id (or name) on the current page.</summary>
    Public Function InputValue(ByVal strId As String) As String
        For Each objInput As Match In Regex.Matches(Html, InputTag, RegexOptions.IgnoreCase)
            If Attribute(objInput.Value, "id") = strId OrElse Attribute(objInput.Value, "name") = strId Then
                Return Attribute(objInput.Value, "value")
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>The text of the element with this id on the current page, tags removed.</summary>
    Public Function Text(ByVal strId As String) As String
        Dim objMatch As Match = Regex.Match(Html, "<(\w+)[^>]*\bid=""" & Regex.Escape(strId) & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return If(objMatch.Success, WebUtility.HtmlDecode(Regex.Replace(objMatch.Groups(2).Value, "<[^>]+>", "")).Trim(), Nothing)
    End Function

    ''' <summary>An input tag; its quoted attribute values may hold "&gt;", as a browser reads them.</summary>
    Private Const InputTag As String = "<input\b(?:[^>""']|""[^""]*""|'[^']*')*>"

    Private Shared Function Attribute(ByVal strTag As String, ByVal strName As String) As String
        Dim objMatch As Match = Regex.Match(strTag, "\b" & strName & "\s*=\s*(""([^""]*)""|'([^']*)')", RegexOptions.IgnoreCase)
        If Not objMatch.Success Then Return ""
        Return WebUtility.HtmlDecode(objMatch.Groups(2).Value & objMatch.Groups(3).Value)
    End Function

    ''' <summary>
    ''' What the administrator login page's script sends for the password: AES (ECB, PKCS7) under
    ''' the page's one-time key, in Base64.
    ''' </summary>
    Public Shared Function EncryptLoginPassword(ByVal strPassword As String, ByVal strKey As String) As String
        Using objAes As Aes = Aes.Create()
            objAes.Key = Encoding.UTF8.GetBytes(strKey)
            objAes.Mode = CipherMode.ECB
            objAes.Padding = PaddingMode.PKCS7
            Dim arrPlain As Byte() = Encoding.UTF8.GetBytes(strPassword)
            Return Convert.ToBase64String(objAes.CreateEncryptor().TransformFinalBlock(arrPlain, 0, arrPlain.Length))
        End Using
    End Function

End Class
