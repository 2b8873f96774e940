' Stand-in for the obout Combobox control (OboutInc.Combobox.Combobox): a text box with a drop-down
' list of its options (an input with a datalist), so a choice is picked from the list or typed in.
' Text is what the box holds (posted back with the form); SelectedIndex picks an option by position;
' Value is the value of the option whose text is in the box (the text itself when none is). The
' options and the text are kept across postbacks.
' Markup: <obout:Combobox ID="drp_FileFormat" runat="server" Width="150">
'             <obout:Option ID="Option1" runat="server" Text="yyyyMMdd" Value="yyyyMMdd" />
'         </obout:Combobox>
' Code adds options with AddOption(text, value, image), Options.Add(New Option), or DataSource (a
' list of strings) and DataBind.

Imports System.Collections

Namespace OboutInc.Combobox

    <ParseChildren(False), PersistChildren(True)> _
    Public Class Combobox
        Inherits WebControl
        Implements IPostBackDataHandler

        Private objOptions As New OptionCollection
        Private objDataSource As Object

#Region "Properties"

        Public ReadOnly Property Options() As OptionCollection
            Get
                Return objOptions
            End Get
        End Property

        Public Property Text() As String
            Get
                Dim objValue As Object = ViewState("Text")
                If objValue Is Nothing Then
                    Return ""
                End If
                Return CStr(objValue)
            End Get
            Set(ByVal value As String)
                ViewState("Text") = value
            End Set
        End Property

        ''' <summary>
        ''' The position of the option whose text is in the box, -1 when none; setting it puts that
        ''' option's text in the box (a position outside the options changes nothing).
        ''' </summary>
        Public Property SelectedIndex() As Integer
            Get
                For i As Integer = 0 To objOptions.Count - 1
                    If objOptions(i).Text = Text Then
                        Return i
                    End If
                Next
                Return -1
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < objOptions.Count Then
                    Text = objOptions(value).Text
                End If
            End Set
        End Property

        Public ReadOnly Property Value() As String
            Get
                Dim objOption As [Option] = objOptions.FindByText(Text)
                If objOption Is Nothing Then
                    Return Text
                End If
                Return objOption.Value
            End Get
        End Property

        Public Property DataSource() As Object
            Get
                Return objDataSource
            End Get
            Set(ByVal value As Object)
                objDataSource = value
            End Set
        End Property

#End Region

#Region "Methods"

        Public Sub AddOption(ByVal OptionText As String, ByVal OptionValue As String, ByVal ImageUrl As String)
            Dim objOption As New [Option]
            objOption.Text = OptionText
            objOption.Value = OptionValue
            objOptions.Add(objOption)
        End Sub

        ''' <summary>
        ''' Option tags of the markup become options.
        ''' </summary>
        Protected Overrides Sub AddParsedSubObject(ByVal obj As Object)
            If TypeOf obj Is [Option] Then
                objOptions.Add(CType(obj, [Option]))
            End If
        End Sub

        ''' <summary>
        ''' Each item of the DataSource becomes an option, its text and value the item's text.
        ''' </summary>
        Protected Overrides Sub OnDataBinding(ByVal e As EventArgs)
            MyBase.OnDataBinding(e)
            If objDataSource IsNot Nothing Then
                objOptions.Clear()
                For Each objItem As Object In CType(objDataSource, IEnumerable)
                    Dim objOption As New [Option]
                    objOption.Text = CStr(objItem)
                    objOptions.Add(objOption)
                Next
            End If
        End Sub

#End Region

#Region "State"

        Protected Overrides Function SaveViewState() As Object
            Dim arlOptions As New ArrayList
            For Each objOption As [Option] In objOptions
                arlOptions.Add(New String() {objOption.Text, objOption.Value})
            Next
            Return New Pair(MyBase.SaveViewState(), arlOptions)
        End Function

        Protected Overrides Sub LoadViewState(ByVal savedState As Object)
            Dim objState As Pair = CType(savedState, Pair)
            MyBase.LoadViewState(objState.First)
            objOptions.Clear()
            For Each sOption As String() In CType(objState.Second, ArrayList)
                Dim objOption As New [Option]
                objOption.Text = sOption(0)
                objOption.Value = sOption(1)
                objOptions.Add(objOption)
            Next
        End Sub

        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Text = postCollection(postDataKey)
            Return False
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

#End Region

#Region "Rendering"

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, "text")
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, Text)
            writer.AddAttribute("list", ClientID & "_list")
            AddAttributesToRender(writer)
            writer.RenderBeginTag(HtmlTextWriterTag.Input)
            writer.RenderEndTag()
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID & "_list")
            writer.RenderBeginTag("datalist")
            For Each objOption As [Option] In objOptions
                writer.Write("<option value=""" & HttpUtility.HtmlAttributeEncode(objOption.Text) & """></option>")
            Next
            writer.RenderEndTag()
        End Sub

#End Region

    End Class

End Namespace
