' Stand-in for the obout Window control (OboutInc.Window.Window): a box with a title bar and a close
' link around the controls written inside its tag. Visible = False renders nothing; otherwise the box
' is shown when the page loads only while VisibleOnLoad is True (default False), and hidden
' otherwise. Title and VisibleOnLoad keep their values across postbacks.
' Markup: <obout:Window ID="wnd" runat="server" Title="..." VisibleOnLoad="true" Width="400" Height="300">
'             ...controls...
'         </obout:Window>
' Client side: wnd.Open() and wnd.Close() (an object named after the ID) show and hide the box.

Namespace OboutInc.Window

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Window
        Inherits WebControl

#Region "Properties"

        ''' <summary>
        ''' The text of the title bar.
        ''' </summary>
        Public Property Title() As String
            Get
                Dim objValue As Object = ViewState("Title")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("Title") = value
            End Set
        End Property

        ''' <summary>
        ''' Whether the box is open when the page is shown.
        ''' </summary>
        Public Property VisibleOnLoad() As Boolean
            Get
                Dim objValue As Object = ViewState("VisibleOnLoad")
                If objValue Is Nothing Then
                    Return False
                End If
                Return CBool(objValue)
            End Get
            Set(ByVal value As Boolean)
                ViewState("VisibleOnLoad") = value
            End Set
        End Property

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            AddAttributesToRender(writer)
            If Not VisibleOnLoad Then
                writer.AddStyleAttribute("display", "none")
            End If
            writer.AddStyleAttribute("border", "1px solid #808080")
            writer.AddStyleAttribute("background-color", "#ffffff")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)

            writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_windowtitle")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            writer.AddAttribute(HtmlTextWriterAttribute.Href, "javascript:void(0)")
            writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "document.getElementById('" & ClientID & "').style.display='none';return false;")
            writer.AddStyleAttribute("float", "right")
            writer.RenderBeginTag(HtmlTextWriterTag.A)
            writer.Write("X")
            writer.RenderEndTag()
            writer.RenderBeginTag(HtmlTextWriterTag.B)
            writer.WriteEncodedText(Title)
            writer.RenderEndTag()
            writer.RenderEndTag()

            writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_windowcontent")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            ClientScript.RenderUnindented(writer, AddressOf RenderChildren)
            writer.RenderEndTag()

            writer.RenderEndTag()
            writer.Write(ClientScript.OpenClose(ID, ClientID))
        End Sub

#End Region

    End Class

End Namespace
