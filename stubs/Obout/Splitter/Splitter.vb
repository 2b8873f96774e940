' Stand-in for the obout Splitter control (OboutInc.Splitter2.Splitter): two frames side by side, the
' left one LeftPaneWidth wide. Each pane is an iframe named after its pane, so links may target it.
' Markup: <obout:Splitter ID="splMain" runat="server" LeftPaneName="LeftContent" LeftPaneUrl="LeftMenu1.aspx"
'             LeftPaneWidth="200" RightPaneName="RightContent" RightPaneUrl="Home.aspx" Height="600" />
' Client side: splMain.loadPage(paneName, url) (an object named after the ID) opens url in that pane.

Namespace OboutInc.Splitter2

    Public Class Splitter
        Inherits WebControl

#Region "Properties"

        Public Property LeftPaneName() As String
            Get
                Return GetText("LeftPaneName")
            End Get
            Set(ByVal value As String)
                ViewState("LeftPaneName") = value
            End Set
        End Property

        Public Property LeftPaneUrl() As String
            Get
                Return GetText("LeftPaneUrl")
            End Get
            Set(ByVal value As String)
                ViewState("LeftPaneUrl") = value
            End Set
        End Property

        Public Property LeftPaneWidth() As Unit
            Get
                If ViewState("LeftPaneWidth") Is Nothing Then
                    Return Unit.Pixel(200)
                End If
                Return CType(ViewState("LeftPaneWidth"), Unit)
            End Get
            Set(ByVal value As Unit)
                ViewState("LeftPaneWidth") = value
            End Set
        End Property

        Public Property RightPaneName() As String
            Get
                Return GetText("RightPaneName")
            End Get
            Set(ByVal value As String)
                ViewState("RightPaneName") = value
            End Set
        End Property

        Public Property RightPaneUrl() As String
            Get
                Return GetText("RightPaneUrl")
            End Get
            Set(ByVal value As String)
                ViewState("RightPaneUrl") = value
            End Set
        End Property

        Private Function GetText(ByVal Key As String) As String
            If ViewState(Key) Is Nothing Then
                Return ""
            End If
            Return CStr(ViewState(Key))
        End Function

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            AddAttributesToRender(writer)
            writer.AddStyleAttribute("display", "flex")
            If Height.IsEmpty Then
                writer.AddStyleAttribute("height", "600px")
            End If
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            RenderPane(writer, LeftPaneName, LeftPaneUrl, "flex:0 0 " & LeftPaneWidth.ToString())
            RenderPane(writer, RightPaneName, RightPaneUrl, "flex:1 1 auto")
            writer.RenderEndTag()
            writer.Write("<script type=""text/javascript"">window['" & ID & "']={loadPage:function(p,u){" & _
                "var f=document.getElementById('" & ClientID & "_'+p);if(f)f.src=u;}};</script>")
        End Sub

        Private Sub RenderPane(ByVal writer As HtmlTextWriter, ByVal Name As String, ByVal Url As String, ByVal Flex As String)
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID & "_" & Name)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, Name)
            If Url <> "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveClientUrl(Url))
            End If
            writer.AddAttribute("frameborder", "0")
            writer.AddAttribute(HtmlTextWriterAttribute.Style, Flex & ";height:100%;border-right:1px solid #c0c0c0")
            writer.RenderBeginTag(HtmlTextWriterTag.Iframe)
            writer.RenderEndTag()
        End Sub

#End Region

    End Class

End Namespace
