' Stand-in for WebControlCaptcha.CaptchaControl, the captcha control of the staff login page.
' Members the page calls; the question and the check of its answer come with a later change,
' until then no answer is ever accepted.

Namespace WebControlCaptcha

    Public Class CaptchaControl
        Inherits WebControl

        Private _Validated As Boolean = False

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

    End Class

End Namespace
