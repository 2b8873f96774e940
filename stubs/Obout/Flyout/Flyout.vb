' Stand-in for the obout Flyout control (OboutInc.Flyout2.Flyout): a box holding the controls written
' inside its tag (they stay controls of the page, so FindControl finds them). With AttachTo it is a
' popup that a click on that element opens below it, and a click outside closes; without AttachTo
' it is rendered in place.
' Markup: <obout:Flyout ID="Flyout1" runat="server" AttachTo="lnk_Edit"> ...controls... </obout:Flyout>
' Client side: Flyout1.Open() and Flyout1.Close() (an object named after the ID).

Namespace OboutInc.Flyout2

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Flyout
        Inherits WebControl

#Region "Properties"

        ''' <summary>
        ''' ID of the element whose click opens the box; empty renders the box in place.
        ''' </summary>
        Public Property AttachTo() As String
            Get
                Dim objValue As Object = ViewState("AttachTo")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("AttachTo") = value
            End Set
        End Property

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            AddAttributesToRender(writer)
            If AttachTo <> "" Then
                writer.AddAttribute("data-ob-popup", "1")
                writer.AddStyleAttribute("display", "none")
                writer.AddStyleAttribute("position", "absolute")
                writer.AddStyleAttribute("z-index", "100")
                writer.AddStyleAttribute("background-color", "#ffffff")
                writer.AddStyleAttribute("border", "1px solid #808080")
            End If
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            ClientScript.RenderUnindented(writer, AddressOf RenderChildren)
            writer.RenderEndTag()
            If AttachTo <> "" Then
                writer.Write(ClientScript.Popup(ClientID, ClientScript.FindClientId(Me, AttachTo), False))
            End If
            writer.Write(ClientScript.OpenClose(ID, ClientID))
        End Sub

#End Region

    End Class

End Namespace
