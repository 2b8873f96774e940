' Stand-in for the obout menu separator (OboutInc.EasyMenu_Pro.MenuSeparator): a line between the
' items of an EasyMenu (see EasyMenu.vb).

Namespace OboutInc.EasyMenu_Pro

    Public Class MenuSeparator
        Inherits WebControl

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If CssClass = "" Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_menuseparator")
            End If
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Hr)
            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
