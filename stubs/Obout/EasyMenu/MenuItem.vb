' Stand-in for the obout menu item (OboutInc.EasyMenu_Pro.MenuItem): one item of an EasyMenu (see
' EasyMenu.vb for the markup), a link to Url in Target running OnClientClick, its text the tag's
' content; a disabled item is its text only.

Namespace OboutInc.EasyMenu_Pro

    <ParseChildren(False), PersistChildren(True)> _
    Public Class MenuItem
        Inherits WebControl

#Region "Properties"

        Public Property Url() As String
            Get
                Dim objValue As Object = ViewState("Url")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("Url") = value
            End Set
        End Property

        ''' <summary>
        ''' Name of the frame or window the Url opens in.
        ''' </summary>
        Public Property Target() As String
            Get
                Dim objValue As Object = ViewState("Target")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("Target") = value
            End Set
        End Property

        Public Property OnClientClick() As String
            Get
                Dim objValue As Object = ViewState("OnClientClick")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("OnClientClick") = value
            End Set
        End Property

        Public Property Disabled() As Boolean
            Get
                Dim objValue As Object = ViewState("Disabled")
                If objValue Is Nothing Then
                    Return False
                End If
                Return CBool(objValue)
            End Get
            Set(ByVal value As Boolean)
                ViewState("Disabled") = value
            End Set
        End Property

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If Disabled Then
                writer.AddStyleAttribute("color", "#a0a0a0")
            End If
            If CssClass = "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, IIf(Disabled, "ob_menuitemdisabled", "ob_menuitem"))
            End If
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            If Disabled Then
                RenderChildren(writer)
            Else
                If Url <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, ResolveClientUrl(Url))
                Else
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, "javascript:void(0)")
                End If
                If Target <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Target, Target)
                End If
                If OnClientClick <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Onclick, OnClientClick)
                End If
                writer.RenderBeginTag(HtmlTextWriterTag.A)
                RenderChildren(writer)
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
        End Sub

#End Region

    End Class

End Namespace
