' Stand-in for the obout tab view (Obout.Ajax.UI.TabStrip.TabView): the controls shown under a tab of a
' TabStrip (see TabStrip.vb).

Namespace Obout.Ajax.UI.TabStrip

    <ParseChildren(False), PersistChildren(True)> _
    Public Class TabView
        Inherits WebControl

        ''' <summary>
        ''' Whether the view is shown when the page loads, set by the strip before rendering.
        ''' </summary>
        Friend Shown As Boolean = True

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            AddAttributesToRender(writer)
            If Not Shown Then
                writer.AddStyleAttribute("display", "none")
            End If
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            RenderChildren(writer)
            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
