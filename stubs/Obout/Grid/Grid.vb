' Stand-in for the obout Grid control (Obout.Grid.Grid): a plain HTML table of the records bound to
' it, with ordinary postbacks for its commands instead of the grid's own client script.
'
' Markup (pages are C#; web.config maps tagPrefix "obout" to namespace Obout.Grid, assembly Obout):
'   <obout:Grid ID="Dg_Holiday" runat="server" PageSize="20" AllowRecordSelection="true"
'           AllowAddingRecords="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord"
'           OnUpdateCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
'       <Columns>
'           <obout:Column DataField="HolidayId" Visible="false" />
'           <obout:Column DataField="HolidayName" HeaderText="Holiday" Width="150" />
'           <obout:Column DataField="HolidayDate" HeaderText="Date" TemplateId="TP_HolidayDateFormat" />
'           <obout:Column HeaderText="Edit" AllowEdit="true" />
'           <obout:Column HeaderText="Delete" AllowDelete="true" />
'           <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
'       </Columns>
'       <Templates>
'           <obout:GridTemplate ID="TP_HolidayDateFormat" runat="server">
'               <Template><%# Eval("HolidayDate", "{0:dd/MM/yyyy}") %></Template>
'           </obout:GridTemplate>
'           <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
'               <a href="#" onclick="document.getElementById('Hdn_HolidayId').value='<%# Eval("HolidayId") %>';
'                   __doPostBack('<%# Container.Grid.UniqueID %>','Delete:<%# Container.RowIndex %>');return false;">Delete</a>
'           </Template></obout:GridTemplate>
'       </Templates>
'   </obout:Grid>
' Columns take no ID. Column: DataField, HeaderText, Visible, Width, ReadOnly (left out of the form),
' AllowEdit / AllowDelete (the column's cells show Edit / Delete links), TemplateId, HeaderTemplateId.
' Grid: PageSize (-1, the default, shows every record), AllowRecordSelection (a check box a row, by
' default on), AllowAddingRecords (an "Add New" link), and the events below.
'
' Data: DataSource takes a DataView, DataTable, DataSet (its first table) or any list of rows,
' Hashtables or objects; DataBind turns the current page of it into records (the DataField of every
' column) kept in ViewState, so the rows, Rows and SelectedRecords outlive postbacks that bind nothing.
' In a template, Container.Value is the cell's field as text, Container.DataItem["Field"] (and
' Eval("Field")) a field of the row as bound (only fields some column names), Container.RowIndex the
' row on the page, Container.Grid the grid. Row.Cells(i) belongs to Columns(i); its Text is the field.
'
' Postbacks: __EVENTTARGET is the grid's UniqueID and __EVENTARGUMENT one of
'   Add, Edit:i        show the add form, the edit form of row i (i = row on the current page)
'   Insert, Update:i   raise InsertCommand / UpdateCommand
'   Delete:i           raise DeleteCommand
'   Page:n             show page n (from 0)
' e.Record holds the row's fields (nothing for Insert: every DataField ""), then every posted field
' named <UniqueID>$<Field>, as the form's inputs are, or a page's own inputs (e.g. name="Dg_Holiday$HolidayGroups").
' After a command the grid raises Rebind, for the page to bind it again, and shows e.Record("Error").
' Selection: the check boxes post <UniqueID>$sel = row index; SelectedRecords gives the records of the
' checked rows (Nothing when none) and stays checked until the page sets it to Nothing or binds again.
' RowDataBound is raised for each data row built, also when rows are rebuilt after a postback.

Imports System.Collections
Imports System.Data

Namespace Obout.Grid

    <ParseChildren(True), PersistChildren(False)> _
    Public Class Grid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler

#Region "Declarations"

        Private _Columns As New List(Of Column)
        Private _Templates As New List(Of GridTemplate)
        Private _DataSource As Object
        Private _Rows As List(Of GridRow)
        Private _PostedRecords As ArrayList
        Private _SelectedRecords As ArrayList
        Private _hstPostedSelection As New Hashtable
        Private _bSelectionRead As Boolean
        Private _bBound As Boolean
        Private _strForm As String = ""
        Private _strMessage As String = ""

        Public Event Rebind As EventHandler
        Public Event InsertCommand As EventHandler(Of GridRecordEventArgs)
        Public Event UpdateCommand As EventHandler(Of GridRecordEventArgs)
        Public Event DeleteCommand As EventHandler(Of GridRecordEventArgs)
        Public Event RowDataBound As EventHandler(Of GridRowEventArgs)

#End Region

#Region "Properties"

        <PersistenceMode(PersistenceMode.InnerProperty)> _
        Public ReadOnly Property Columns() As List(Of Column)
            Get
                Return _Columns
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty)> _
        Public ReadOnly Property Templates() As List(Of GridTemplate)
            Get
                Return _Templates
            End Get
        End Property

        Public Property DataSource() As Object
            Get
                Return _DataSource
            End Get
            Set(ByVal value As Object)
                _DataSource = value
            End Set
        End Property

        Public Property PageSize() As Integer
            Get
                If ViewState("PageSize") Is Nothing Then
                    Return -1
                End If
                Return CInt(ViewState("PageSize"))
            End Get
            Set(ByVal value As Integer)
                ViewState("PageSize") = value
            End Set
        End Property

        Public ReadOnly Property CurrentPageIndex() As Integer
            Get
                If ViewState("CurrentPageIndex") Is Nothing Then
                    Return 0
                End If
                Return CInt(ViewState("CurrentPageIndex"))
            End Get
        End Property

        Public Property AllowRecordSelection() As Boolean
            Get
                If ViewState("AllowRecordSelection") Is Nothing Then
                    Return True
                End If
                Return CBool(ViewState("AllowRecordSelection"))
            End Get
            Set(ByVal value As Boolean)
                ViewState("AllowRecordSelection") = value
            End Set
        End Property

        Public Property AllowAddingRecords() As Boolean
            Get
                If ViewState("AllowAddingRecords") Is Nothing Then
                    Return False
                End If
                Return CBool(ViewState("AllowAddingRecords"))
            End Get
            Set(ByVal value As Boolean)
                ViewState("AllowAddingRecords") = value
            End Set
        End Property

        ''' <summary>
        ''' The data rows of the current page, built from the records when first needed.
        ''' </summary>
        Public ReadOnly Property Rows() As List(Of GridRow)
            Get
                If _Rows Is Nothing Then
                    CreateRows()
                End If
                Return _Rows
            End Get
        End Property

        ''' <summary>
        ''' The records (fields as text) of the rows checked in the posted form; Nothing when none is.
        ''' </summary>
        Public Property SelectedRecords() As ArrayList
            Get
                If Not _bSelectionRead Then
                    _bSelectionRead = True
                    Dim strIndexes() As String = Nothing
                    If Page IsNot Nothing AndAlso Page.IsPostBack Then
                        strIndexes = Page.Request.Form.GetValues(UniqueID & "$sel")
                    End If
                    If strIndexes IsNot Nothing AndAlso _PostedRecords IsNot Nothing Then
                        _SelectedRecords = New ArrayList
                        For Each strIndex As String In strIndexes
                            Dim hstRecord As Hashtable = TextRecord(CType(_PostedRecords(CInt(strIndex)), Hashtable))
                            _hstPostedSelection(CInt(strIndex)) = hstRecord
                            _SelectedRecords.Add(hstRecord)
                        Next
                    End If
                End If
                Return _SelectedRecords
            End Get
            Set(ByVal value As ArrayList)
                _bSelectionRead = True
                _SelectedRecords = value
            End Set
        End Property

        ''' <summary>
        ''' The records (fields as bound) of the rows on the current page, kept in ViewState.
        ''' </summary>
        Private ReadOnly Property Records() As ArrayList
            Get
                If ViewState("Records") Is Nothing Then
                    Return New ArrayList
                End If
                Return CType(ViewState("Records"), ArrayList)
            End Get
        End Property

        Protected Overrides ReadOnly Property TagKey() As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

#End Region

#Region "Binding"

        Public Overrides Sub DataBind()
            OnDataBinding(EventArgs.Empty)
            Dim objSource As Object = DataSource
            If TypeOf objSource Is DataSet Then
                objSource = CType(objSource, DataSet).Tables(0)
            End If
            If TypeOf objSource Is DataTable Then
                objSource = CType(objSource, DataTable).DefaultView
            End If

            Dim arlRecords As New ArrayList
            If objSource IsNot Nothing Then
                For Each objItem As Object In CType(objSource, IEnumerable)
                    Dim hstRecord As New Hashtable
                    For Each objColumn As Column In Columns
                        If objColumn.DataField <> "" Then
                            Dim objValue As Object
                            If TypeOf objItem Is IDictionary Then
                                objValue = CType(objItem, IDictionary)(objColumn.DataField)
                            Else
                                objValue = DataBinder.GetPropertyValue(objItem, objColumn.DataField)
                            End If
                            If IsDBNull(objValue) Then
                                objValue = Nothing
                            End If
                            hstRecord(objColumn.DataField) = objValue
                        End If
                    Next
                    arlRecords.Add(hstRecord)
                Next
            End If

            Dim intFirst As Integer = 0
            Dim intCount As Integer = arlRecords.Count
            If PageSize > 0 Then
                Dim intPage As Integer = Math.Min(CurrentPageIndex, Math.Max(0, (arlRecords.Count - 1) \ PageSize))
                ViewState("CurrentPageIndex") = intPage
                intFirst = intPage * PageSize
                intCount = Math.Min(PageSize, arlRecords.Count - intFirst)
            End If
            ViewState("RecordCount") = arlRecords.Count
            ViewState("Records") = New ArrayList(arlRecords.GetRange(intFirst, intCount))
            _bBound = True
            CreateRows()
        End Sub

        ''' <summary>
        ''' Builds the header row and a data row a record, instantiates the templates, binds them and
        ''' raises RowDataBound for each data row.
        ''' </summary>
        Private Sub CreateRows()
            Dim arlRecords As ArrayList = Records
            Dim objTable As New DataTable
            For Each objColumn As Column In Columns
                If objColumn.DataField <> "" AndAlso Not objTable.Columns.Contains(objColumn.DataField) Then
                    objTable.Columns.Add(objColumn.DataField, GetType(Object))
                End If
            Next
            For Each hstRecord As Hashtable In arlRecords
                Dim objDataRow As DataRow = objTable.NewRow()
                For Each objField As DataColumn In objTable.Columns
                    If hstRecord(objField.ColumnName) IsNot Nothing Then
                        objDataRow(objField) = hstRecord(objField.ColumnName)
                    End If
                Next
                objTable.Rows.Add(objDataRow)
            Next

            ' The rows are rebuilt from the records on each request, so they keep no state of their own.
            Controls.Clear()
            Dim objHeader As New GridRow(GridRowType.Header)
            objHeader.EnableViewState = False
            Controls.Add(objHeader)
            For Each objColumn As Column In Columns
                Dim objCell As New TableHeaderCell
                objCell.Text = HttpUtility.HtmlEncode(objColumn.HeaderText)
                If objColumn.Width <> "" Then
                    objCell.Width = Unit.Parse(objColumn.Width)
                End If
                AddTemplate(objCell, objColumn.HeaderTemplateId, New GridTemplateContainer(Me, -1, objColumn.HeaderText, Nothing))
                objHeader.Cells.Add(objCell)
            Next
            objHeader.DataBind()

            _Rows = New List(Of GridRow)
            For intRow As Integer = 0 To arlRecords.Count - 1
                Dim hstRecord As Hashtable = CType(arlRecords(intRow), Hashtable)
                Dim objRow As New GridRow(GridRowType.DataRow)
                objRow.EnableViewState = False
                Controls.Add(objRow)
                For Each objColumn As Column In Columns
                    Dim objCell As New TableCell
                    Dim strValue As String = ""
                    If objColumn.DataField <> "" Then
                        strValue = Convert.ToString(hstRecord(objColumn.DataField))
                    End If
                    objCell.Text = HttpUtility.HtmlEncode(strValue)
                    If objColumn.AllowEdit Then
                        objCell.Text &= "<a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Edit:" & intRow) & """>Edit</a> "
                    End If
                    If objColumn.AllowDelete Then
                        objCell.Text &= "<a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Delete:" & intRow) & """ onclick=""return confirm('Delete this record?');"">Delete</a>"
                    End If
                    AddTemplate(objCell, objColumn.TemplateId, New GridTemplateContainer(Me, intRow, strValue, objTable.DefaultView(intRow)))
                    objRow.Cells.Add(objCell)
                Next
                objRow.DataBind()
                _Rows.Add(objRow)
                RaiseEvent RowDataBound(Me, New GridRowEventArgs(objRow))
            Next
        End Sub

        Private Sub AddTemplate(ByVal Cell As TableCell, ByVal TemplateId As String, ByVal Container As GridTemplateContainer)
            If TemplateId = "" Then
                Exit Sub
            End If
            For Each objTemplate As GridTemplate In Templates
                If objTemplate.ID = TemplateId AndAlso objTemplate.Template IsNot Nothing Then
                    objTemplate.Template.InstantiateIn(Container)
                    Cell.Controls.Add(Container)
                End If
            Next
        End Sub

        ''' <summary>
        ''' A copy of a record with every field as text, as the events and SelectedRecords give it.
        ''' </summary>
        Private Function TextRecord(ByVal Record As Hashtable) As Hashtable
            Dim hstText As New Hashtable
            For Each objKey As Object In Record.Keys
                hstText(objKey) = Convert.ToString(Record(objKey))
            Next
            Return hstText
        End Function

        ''' <summary>
        ''' The columns' changes are kept with the records, so a post whose Page_Load changes no column
        ''' (e.g. one that ends early for hidSourceID) shows the columns as the page last set them.
        ''' </summary>
        Protected Overrides Sub TrackViewState()
            MyBase.TrackViewState()
            For Each objColumn As IStateManager In Columns
                objColumn.TrackViewState()
            Next
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Dim arrColumns(Columns.Count - 1) As Object
            For intColumn As Integer = 0 To Columns.Count - 1
                arrColumns(intColumn) = CType(Columns(intColumn), IStateManager).SaveViewState()
            Next
            Return New Pair(MyBase.SaveViewState(), arrColumns)
        End Function

        Protected Overrides Sub LoadViewState(ByVal savedState As Object)
            Dim objState As Pair = CType(savedState, Pair)
            MyBase.LoadViewState(objState.First)
            For intColumn As Integer = 0 To Columns.Count - 1
                CType(Columns(intColumn), IStateManager).LoadViewState(CType(objState.Second, Object())(intColumn))
            Next
            _PostedRecords = Records
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' Rebuilt here so that controls in templates exist for their own postback events.
            If Page.IsPostBack AndAlso _Rows Is Nothing Then
                CreateRows()
            End If
        End Sub

#End Region

#Region "Postback"

        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim strCommand As String = eventArgument
            Dim intIndex As Integer = -1
            If eventArgument.Contains(":") Then
                strCommand = eventArgument.Substring(0, eventArgument.IndexOf(":"c))
                intIndex = CInt(eventArgument.Substring(eventArgument.IndexOf(":"c) + 1))
            End If

            Select Case strCommand
                Case "Add"
                    _strForm = "Insert"
                Case "Edit"
                    _strForm = "Update:" & intIndex
                Case "Page"
                    ViewState("CurrentPageIndex") = intIndex
                    RebindGrid()
                Case "Insert", "Update", "Delete"
                    Dim hstRecord As New Hashtable
                    If intIndex >= 0 Then
                        hstRecord = TextRecord(CType(_PostedRecords(intIndex), Hashtable))
                    Else
                        For Each objColumn As Column In Columns
                            If objColumn.DataField <> "" Then
                                hstRecord(objColumn.DataField) = ""
                            End If
                        Next
                    End If
                    If strCommand <> "Delete" Then
                        Dim strPrefix As String = UniqueID & "$"
                        For Each strKey As String In Page.Request.Form.AllKeys
                            If strKey IsNot Nothing AndAlso strKey.StartsWith(strPrefix) AndAlso strKey <> strPrefix & "sel" Then
                                hstRecord(strKey.Substring(strPrefix.Length)) = Page.Request.Form(strKey)
                            End If
                        Next
                    End If

                    Dim objArgs As New GridRecordEventArgs(hstRecord)
                    If strCommand = "Insert" Then
                        RaiseEvent InsertCommand(Me, objArgs)
                    ElseIf strCommand = "Update" Then
                        RaiseEvent UpdateCommand(Me, objArgs)
                    Else
                        RaiseEvent DeleteCommand(Me, objArgs)
                    End If
                    _strMessage = Convert.ToString(objArgs.Record("Error"))
                    RebindGrid()
            End Select
        End Sub

        ''' <summary>
        ''' Asks the page for the data again; a page that bound the grid earlier in this request and
        ''' does not handle Rebind gets its DataSource bound again.
        ''' </summary>
        Private Sub RebindGrid()
            _bBound = False
            RaiseEvent Rebind(Me, EventArgs.Empty)
            If Not _bBound AndAlso DataSource IsNot Nothing Then
                DataBind()
            End If
        End Sub

#End Region

#Region "Rendering"

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If _Rows Is Nothing Then
                CreateRows()
            End If
            ' Makes __doPostBack available to the links, the templates and the page's own scripts.
            Page.ClientScript.GetPostBackEventReference(Me, "")
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            If _strMessage <> "" Then
                writer.Write("<div class=""ob_gridMessage"">" & HttpUtility.HtmlEncode(_strMessage) & "</div>")
            End If

            writer.Write("<table class=""ob_grid"" border=""1"" cellspacing=""0"" cellpadding=""3"">")
            Dim objHeader As GridRow = CType(Controls(0), GridRow)
            RenderRow(writer, objHeader, "<th></th>")
            For intRow As Integer = 0 To _Rows.Count - 1
                Dim strCheck As String = "<td><input type=""checkbox"" name=""" & UniqueID & "$sel"" value=""" & intRow & """"
                If Not _bBound AndAlso SelectedRecords IsNot Nothing AndAlso SelectedRecords.Contains(_hstPostedSelection(intRow)) Then
                    strCheck &= " checked=""checked"""
                End If
                RenderRow(writer, _Rows(intRow), strCheck & " /></td>")
            Next
            If _Rows.Count = 0 Then
                writer.Write("<tr><td colspan=""" & (Columns.Count + 1) & """>No records to display.</td></tr>")
            End If
            writer.Write("</table>")

            If PageSize > 0 AndAlso CInt(ViewState("RecordCount")) > PageSize Then
                Dim intPages As Integer = (CInt(ViewState("RecordCount")) + PageSize - 1) \ PageSize
                writer.Write("<div class=""ob_gridPager"">")
                If CurrentPageIndex > 0 Then
                    writer.Write("<a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Page:" & (CurrentPageIndex - 1)) & """>Previous</a> ")
                End If
                writer.Write("Page " & (CurrentPageIndex + 1) & " of " & intPages)
                If CurrentPageIndex < intPages - 1 Then
                    writer.Write(" <a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Page:" & (CurrentPageIndex + 1)) & """>Next</a>")
                End If
                writer.Write("</div>")
            End If

            If AllowAddingRecords Then
                writer.Write("<div><a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Add") & """>Add New</a></div>")
            End If

            If _strForm <> "" Then
                RenderForm(writer)
            End If
        End Sub

        ''' <summary>
        ''' Writes a row with the cells of the visible columns, after the selection cell if any.
        ''' </summary>
        Private Sub RenderRow(ByVal writer As HtmlTextWriter, ByVal Row As GridRow, ByVal SelectCell As String)
            Row.RenderBeginTag(writer)
            If AllowRecordSelection Then
                writer.Write(SelectCell)
            End If
            For intCell As Integer = 0 To Columns.Count - 1
                If Columns(intCell).Visible Then
                    Row.Cells(intCell).RenderControl(writer)
                End If
            Next
            Row.RenderEndTag(writer)
        End Sub

        ''' <summary>
        ''' The add or edit form: an input a visible, editable DataField, then Save and Cancel.
        ''' </summary>
        Private Sub RenderForm(ByVal writer As HtmlTextWriter)
            Dim hstRecord As New Hashtable
            If _strForm.StartsWith("Update:") Then
                hstRecord = CType(Records(CInt(_strForm.Substring(7))), Hashtable)
            End If
            writer.Write("<table class=""ob_gridForm"">")
            For Each objColumn As Column In Columns
                If objColumn.DataField <> "" AndAlso objColumn.Visible AndAlso Not objColumn.ReadOnly Then
                    writer.Write("<tr><td>" & HttpUtility.HtmlEncode(objColumn.HeaderText) & "</td><td><input type=""text"" name=""" & UniqueID & "$" & objColumn.DataField & """ value=""" & HttpUtility.HtmlAttributeEncode(Convert.ToString(hstRecord(objColumn.DataField))) & """ /></td></tr>")
                End If
            Next
            writer.Write("<tr><td colspan=""2""><a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, _strForm) & """>Save</a> <a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "Cancel") & """>Cancel</a></td></tr>")
            writer.Write("</table>")
        End Sub

#End Region

    End Class

End Namespace
