' Stand-in for the obout SlideMenu control (OboutInc.SlideMenu.SlideMenu): a menu of parents
' (headings) each followed by its children (links); a click on a heading shows or hides its
' children. Items come from the markup (Parent and Child tags, in order) and then from AddParent /
' AddChild, which keep their items across postbacks.
' Markup:
'   <obout:SlideMenu ID="outlook" runat="server">
'       <obout:Parent ID="MenuParent" runat="server">My Entries</obout:Parent>
'       <obout:Child ID="MenuChildA" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/X.aspx')"><img src='...'>Text</obout:Child>
'       <obout:Child ID="Child1" runat="server" Url="MyEntries/Y.aspx">Text</obout:Child>
'   </obout:SlideMenu>
' A child's link opens Url (if given) and runs OnClientClick; with AutoPostBack a child that has
' neither posts the page back (event argument: the child's id). StyleFolder is kept for the page; the
' plain rendering uses no style folder (classes ob_slidemenu, ob_smparent, ob_smchildren, ob_smchild).

Imports System.Collections

Namespace OboutInc.SlideMenu

    <ParseChildren(False), PersistChildren(True)> _
    Public Class SlideMenu
        Inherits WebControl

#Region "Properties"

        Public Property AutoPostBack() As Boolean
            Get
                Dim objValue As Object = ViewState("AutoPostBack")
                If objValue Is Nothing Then
                    Return False
                End If
                Return CBool(objValue)
            End Get
            Set(ByVal value As Boolean)
                ViewState("AutoPostBack") = value
            End Set
        End Property

        Public Property StyleFolder() As String
            Get
                Dim objValue As Object = ViewState("StyleFolder")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("StyleFolder") = value
            End Set
        End Property

        ''' <summary>
        ''' The items added in code, each a String() of kind ("P" or "C"), id, html, url, script.
        ''' </summary>
        Private ReadOnly Property AddedItems() As ArrayList
            Get
                If ViewState("Items") Is Nothing Then
                    ViewState("Items") = New ArrayList
                End If
                Return CType(ViewState("Items"), ArrayList)
            End Get
        End Property

#End Region

#Region "Methods"

        Public Sub AddParent(ByVal Id As String, ByVal Html As String)
            AddedItems.Add(New String() {"P", Id, Html, "", ""})
        End Sub

        Public Sub AddChild(ByVal Id As String, ByVal Html As String)
            AddChild(Id, Html, "", "")
        End Sub

        Public Sub AddChild(ByVal Id As String, ByVal Html As String, ByVal Url As String, ByVal Script As String)
            AddedItems.Add(New String() {"C", Id, Html, Url, Script})
        End Sub

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            Dim arlItems As New ArrayList
            For Each objControl As Control In Controls
                If TypeOf objControl Is Global.OboutInc.SlideMenu.Parent Then
                    arlItems.Add(New String() {"P", objControl.ID, InnerHtml(objControl), "", ""})
                ElseIf TypeOf objControl Is Child Then
                    Dim objChild As Child = CType(objControl, Child)
                    arlItems.Add(New String() {"C", objChild.ID, InnerHtml(objChild), objChild.Url, objChild.OnClientClick})
                End If
            Next
            arlItems.AddRange(AddedItems)

            If CssClass = "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_slidemenu")
            End If
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            Dim bGroupOpen As Boolean = False
            For Each sItem As String() In arlItems
                If sItem(0) = "P" Then
                    If bGroupOpen Then
                        writer.RenderEndTag()
                    End If
                    writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_smparent")
                    writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "var g=this.nextElementSibling;g.style.display=(g.style.display=='none'?'':'none');")
                    writer.AddStyleAttribute("cursor", "pointer")
                    writer.AddStyleAttribute("font-weight", "bold")
                    writer.RenderBeginTag(HtmlTextWriterTag.Div)
                    writer.Write(sItem(2))
                    writer.RenderEndTag()
                    writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_smchildren")
                    writer.RenderBeginTag(HtmlTextWriterTag.Div)
                    bGroupOpen = True
                Else
                    writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_smchild")
                    writer.RenderBeginTag(HtmlTextWriterTag.Div)
                    If sItem(3) <> "" Then
                        writer.AddAttribute(HtmlTextWriterAttribute.Href, ResolveClientUrl(sItem(3)))
                    ElseIf sItem(4) = "" AndAlso AutoPostBack Then
                        writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, sItem(1)))
                    Else
                        writer.AddAttribute(HtmlTextWriterAttribute.Href, "javascript:void(0)")
                    End If
                    If sItem(4) <> "" Then
                        writer.AddAttribute(HtmlTextWriterAttribute.Onclick, sItem(4))
                    End If
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                    writer.Write(sItem(2))
                    writer.RenderEndTag()
                    writer.RenderEndTag()
                End If
            Next
            If bGroupOpen Then
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
        End Sub

        ''' <summary>
        ''' The rendered content of a Parent or Child tag.
        ''' </summary>
        Private Function InnerHtml(ByVal Item As Control) As String
            Dim objText As New IO.StringWriter
            Dim objWriter As New HtmlTextWriter(objText)
            For Each objControl As Control In Item.Controls
                objControl.RenderControl(objWriter)
            Next
            Return objText.ToString()
        End Function

#End Region

    End Class

End Namespace
