' Stand-in for the obout tab (Obout.Ajax.UI.TabStrip.Tab): one tab of a TabStrip (see TabStrip.vb), a
' link whose text is the tag's content and that shows the TabView of the same position.

Namespace Obout.Ajax.UI.TabStrip

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Tab
        Inherits WebControl

        ''' <summary>
        ''' The tab's position in its strip, set by the strip before rendering.
        ''' </summary>
        Friend Index As Integer

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Href, "javascript:void(0)")
            writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "var v=document.getElementById('" & Parent.ClientID & "_views').children;" & _
                "for(var i=0;i<v.length;i++)v[i].style.display=(i==" & Index & "?'':'none');return false;")
            writer.AddStyleAttribute("margin-right", "10px")
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.A)
            RenderChildren(writer)
            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
