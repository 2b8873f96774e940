' Stand-in for the obout Calendar control (OboutInc.Calendar2.Calendar): a date box (a date input)
' that shows the date the page's TextBox named by TextBoxId holds (as yyyy-MM-dd) and writes the
' picked date, as yyyy-MM-dd, into that TextBox; the page reads that TextBox.
' Markup: <asp:TextBox ID="txtFromDate" runat="server" />
'         <obout:Calendar ID="fromDateCal" runat="server" TextBoxId="txtFromDate" />

Namespace OboutInc.Calendar2

    Public Class Calendar
        Inherits WebControl

#Region "Properties"

        ''' <summary>
        ''' ID of the TextBox that receives the picked date.
        ''' </summary>
        Public Property TextBoxId() As String
            Get
                Dim objValue As Object = ViewState("TextBoxId")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("TextBoxId") = value
            End Set
        End Property

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "date")
            If TextBoxId <> "" Then
                Dim objTextBox As TextBox = TryCast(NamingContainer.FindControl(TextBoxId), TextBox)
                Dim dtValue As Date
                If objTextBox IsNot Nothing AndAlso Date.TryParseExact(objTextBox.Text, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtValue) Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Value, objTextBox.Text)
                End If
                writer.AddAttribute("onchange", "var t=document.getElementById('" & ClientScript.FindClientId(Me, TextBoxId) & "');if(t)t.value=this.value;")
            End If
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
        End Sub

#End Region

    End Class

End Namespace
