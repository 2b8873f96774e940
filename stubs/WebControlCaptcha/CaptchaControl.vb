' Stand-in for WebControlCaptcha.CaptchaControl, the captcha control of the staff login page.
' It asks a small sum as text and a box for the answer. The answer is kept on the server (in the
' application cache, under a random key that only the page's view state carries, since the login
' page abandons the session on its first load) and is used once: a postback checks the posted
' answer against it and removes it. ErrorMessage is empty only after a right answer.

Imports System.Web.Caching

Namespace WebControlCaptcha

    Public Class CaptchaControl
        Inherits WebControl
        Implements IPostBackDataHandler

        Private _Validated As Boolean = False
        Private _Question As String = ""

        ''' <summary>
        ''' Empty when the answer posted with this request was right, otherwise the reason.
        ''' </summary>
        Public ReadOnly Property ErrorMessage() As String
            Get
                If _Validated Then
                    Return ""
                End If
                Return "The answer to the question is not right."
            End Get
        End Property

#Region "Post Data"

        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim key As String = CType(ViewState("ChallengeKey"), String)
            If key <> "" Then
                Dim expected As Object = Context.Cache.Remove(key)
                If expected IsNot Nothing Then
                    _Validated = (Trim(postCollection(postDataKey)) = CStr(expected))
                End If
            End If
            Return False
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

#End Region

#Region "Render"

        ''' <summary>
        ''' Makes a new question for every rendering and keeps its answer for twenty minutes.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            Dim rnd As New Random(Guid.NewGuid().GetHashCode())
            Dim first As Integer = rnd.Next(1, 10)
            Dim second As Integer = rnd.Next(1, 10)
            Dim key As String = "CaptchaControl:" & Guid.NewGuid().ToString("N")
            Context.Cache.Insert(key, CStr(first + second), Nothing, DateTime.Now.AddMinutes(20), Cache.NoSlidingExpiration)
            ViewState("ChallengeKey") = key
            _Question = "What is " & first & " + " & second & "?"
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            writer.Write(_Question & " ")
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "text")
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID & "_Answer")
            writer.AddAttribute(HtmlTextWriterAttribute.Size, "4")
            writer.AddAttribute(HtmlTextWriterAttribute.AutoComplete, "off")
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
        End Sub

#End Region

    End Class

End Namespace
