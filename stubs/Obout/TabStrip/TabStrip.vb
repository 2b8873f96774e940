' Stand-in for the obout TabStrip control (Obout.Ajax.UI.TabStrip.TabStrip): a row of tabs (links)
' above its views; a click on the n-th tab shows the n-th view and hides the others (client side),
' the first view is shown when the page loads.
' Markup:
'   <obout:TabStrip ID="tabControlBott" runat="server">
'       <obout:Tab ID="DepartmentsTab" runat="server">Departments</obout:Tab>
'       <obout:Tab ID="TitlesTab" runat="server">Titles</obout:Tab>
'       <obout:TabView ID="DepartmentsTabView" runat="server"> ...controls... </obout:TabView>
'       <obout:TabView ID="TitlesTabView" runat="server"> ...controls... </obout:TabView>
'   </obout:TabStrip>

Namespace Obout.Ajax.UI.TabStrip

    <ParseChildren(False), PersistChildren(True)> _
    Public Class TabStrip
        Inherits WebControl

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Div)

            writer.AddAttribute(HtmlTextWriterAttribute.Class, "ob_tabs")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            Dim iIndex As Integer = 0
            For Each objControl As Control In Controls
                If TypeOf objControl Is Tab Then
                    CType(objControl, Tab).Index = iIndex
                    objControl.RenderControl(writer)
                    iIndex += 1
                End If
            Next
            writer.RenderEndTag()

            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID & "_views")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            iIndex = 0
            For Each objControl As Control In Controls
                If TypeOf objControl Is TabView Then
                    CType(objControl, TabView).Shown = (iIndex = 0)
                    objControl.RenderControl(writer)
                    iIndex += 1
                End If
            Next
            writer.RenderEndTag()

            writer.RenderEndTag()
        End Sub

    End Class

End Namespace
