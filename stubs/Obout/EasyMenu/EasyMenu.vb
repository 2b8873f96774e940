' Stand-in for the obout EasyMenu control (OboutInc.EasyMenu_Pro.EasyMenu): a list of menu items
' rendered as plain links.
' Markup:
'   <obout:EasyMenu ID="EasymenuMain" runat="server">
'       <obout:MenuItem ID="Manage" runat="server">Manage</obout:MenuItem>
'       <obout:MenuSeparator ID="MenuSeparator1" runat="server" />
'       <obout:MenuItem ID="LogOff1" runat="server" Url="LogOut.aspx" Target="_top">Log Off</obout:MenuItem>
'   </obout:EasyMenu>
'   <obout:EasyMenu ID="Easymenu2" runat="server" AttachTo="Manage">
'       <obout:MenuItem ID="Manage_Companies" runat="server" Url="Manage/Companies.aspx" Target="main">Companies</obout:MenuItem>
'   </obout:EasyMenu>
' EasyMenu: AttachTo = ID of the element (a MenuItem or any element) whose click opens this menu as a
'   popup below it; without AttachTo the menu is rendered in place. A menu attached to a disabled
'   MenuItem is not rendered.
' MenuItem (MenuItem.vb): the tag's content is the item's text (HTML allowed); Url = page opened
'   (~/ allowed), Target = frame or window name it opens in, OnClientClick = script run on click;
'   Disabled = True renders the text only.
' MenuSeparator (MenuSeparator.vb): a line between items.
' Items and separators are div/hr elements with the classes ob_menu, ob_menuitem, ob_menuitemdisabled
' and ob_menuseparator, for the page's style sheet (e.g. a horizontal bar).

Imports System.Collections

Namespace OboutInc.EasyMenu_Pro

    <ParseChildren(False), PersistChildren(True)> _
    Public Class EasyMenu
        Inherits WebControl

#Region "Properties"

        ''' <summary>
        ''' ID of the element that opens this menu; empty renders the menu in place.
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

#Region "Methods"

        ''' <summary>
        ''' Removes the item (menu item or separator) at the given position, counted from 0 in the
        ''' order of the markup.
        ''' </summary>
        Public Sub RemoveItemAt(ByVal Index As Integer)
            Dim arlItems As New ArrayList
            For Each objControl As Control In Controls
                If TypeOf objControl Is MenuItem OrElse TypeOf objControl Is MenuSeparator Then
                    arlItems.Add(objControl)
                End If
            Next
            Controls.Remove(CType(arlItems(Index), Control))
        End Sub

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If AttachTo <> "" Then
                Dim objAttached As MenuItem = TryCast(NamingContainer.FindControl(AttachTo), MenuItem)
                If objAttached IsNot Nothing AndAlso objAttached.Disabled Then
                    Exit Sub
                End If
            End If
            If CssClass = "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_menu")
            End If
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
            RenderChildren(writer)
            writer.RenderEndTag()
            If AttachTo <> "" Then
                writer.Write(ClientScript.Popup(ClientID, ClientScript.FindClientId(Me, AttachTo), True))
            End If
        End Sub

#End Region

    End Class

End Namespace
