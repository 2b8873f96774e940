' Stand-in for Microsoft.Reporting.WebForms.LocalReport of the ReportViewer WebForms control: a
' report processed on the server from its .rdlc definition (ReportPath, relative to the site
' folder) and the data sources and parameters the page gives. The stand-in reads the report's
' title from the definition and lays out each bound data source as a plain table under the title
' and the parameters: as HTML in the viewer, as PDF (iTextSharp) or as an Excel workbook (ClosedXML)
' from Render. A ReportPath that names no file fails when the report is processed (SetParameters,
' Render).

Imports System.Collections.ObjectModel
Imports System.Data
Imports System.IO
Imports System.Xml.Linq
Imports ClosedXML.Excel
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace Microsoft.Reporting.WebForms

    Public Class LocalReport

        Private _ReportPath As String = ""
        Private _DataSources As New Collection(Of ReportDataSource)
        Private _Parameters As New List(Of ReportParameter)
        Private _EnableExternalImages As Boolean = False

#Region "Properties"

        Public Property ReportPath() As String
            Get
                Return _ReportPath
            End Get
            Set(ByVal value As String)
                _ReportPath = value
            End Set
        End Property

        Public ReadOnly Property DataSources() As Collection(Of ReportDataSource)
            Get
                Return _DataSources
            End Get
        End Property

        Public Property EnableExternalImages() As Boolean
            Get
                Return _EnableExternalImages
            End Get
            Set(ByVal value As Boolean)
                _EnableExternalImages = value
            End Set
        End Property

        ''' <summary>
        ''' The report's file name without folder and extension; exports are named after it.
        ''' </summary>
        Friend ReadOnly Property DisplayName() As String
            Get
                Return Path.GetFileNameWithoutExtension(_ReportPath.Replace("\", "/"))
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Sets the parameters for the report definition of ReportPath, which must exist; a
        ''' parameter set again replaces its earlier value.
        ''' </summary>
        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            GetTitle()
            For Each objParameter As ReportParameter In parameters
                _Parameters.RemoveAll(Function(p) p.Name = objParameter.Name)
                _Parameters.Add(objParameter)
            Next
        End Sub

        ''' <summary>
        ''' Renders the report as "PDF" or as an Excel workbook ("Excel" or "EXCELOPENXML", both
        ''' .xlsx) and returns the file's bytes with its mime type and extension.
        ''' </summary>
        Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String, ByRef fileNameExtension As String, ByRef streams() As String, ByRef warnings() As Warning) As Byte()
            Dim Title As String = GetTitle()
            encoding = ""
            streams = New String() {}
            warnings = New Warning() {}
            Select Case UCase(format)
                Case "PDF"
                    mimeType = "application/pdf"
                    fileNameExtension = "pdf"
                    Return RenderPdf(Title)
                Case "EXCEL", "EXCELOPENXML"
                    mimeType = "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet"
                    fileNameExtension = "xlsx"
                    Return RenderExcel(Title)
                Case Else
                    Throw New NotSupportedException("The rendering format '" & format & "' is not supported.")
            End Select
        End Function

        ''' <summary>
        ''' Loads the report definition and returns the value of its "Title" text box (the file
        ''' name when it has none). Fails when ReportPath names no file.
        ''' </summary>
        Friend Function GetTitle() As String
            If _ReportPath = "" Then
                Throw New InvalidOperationException("An error occurred during local report processing: the report definition has not been specified (ReportPath is empty).")
            End If
            Dim FilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, _ReportPath.Replace("\", "/"))
            If Not File.Exists(FilePath) Then
                Throw New FileNotFoundException("An error occurred during local report processing: the report definition '" & _ReportPath & "' could not be found (" & FilePath & ").", FilePath)
            End If
            Dim objDefinition As XDocument = XDocument.Load(FilePath)
            For Each objElement As XElement In objDefinition.Descendants()
                If objElement.Name.LocalName = "Textbox" AndAlso CStr(objElement.Attribute("Name")) = "Title" Then
                    For Each objValue As XElement In objElement.Descendants()
                        If objValue.Name.LocalName = "Value" Then
                            Return objValue.Value
                        End If
                    Next
                End If
            Next
            Return DisplayName
        End Function

        ''' <summary>
        ''' Writes the title, the parameters and one table for each bound data source.
        ''' </summary>
        Friend Sub RenderHtml(ByVal writer As System.Web.UI.HtmlTextWriter, ByVal Title As String)
            writer.Write("<h3>" & HttpUtility.HtmlEncode(Title) & "</h3>")
            For Each objParameter As ReportParameter In _Parameters
                writer.Write("<div>" & HttpUtility.HtmlEncode(ParameterText(objParameter)) & "</div>")
            Next
            For Each objDataSource As ReportDataSource In _DataSources
                Dim dtRows As DataTable = GetTable(objDataSource)
                writer.Write("<table border=""1"" cellspacing=""0"" cellpadding=""2"" style=""border-collapse:collapse;margin-top:8px"">")
                writer.Write("<caption style=""text-align:left"">" & HttpUtility.HtmlEncode(objDataSource.Name) & "</caption><tr>")
                For Each objColumn As DataColumn In dtRows.Columns
                    writer.Write("<th>" & HttpUtility.HtmlEncode(objColumn.ColumnName) & "</th>")
                Next
                writer.Write("</tr>")
                For Each drRow As DataRow In dtRows.Rows
                    writer.Write("<tr>")
                    For Each objValue As Object In drRow.ItemArray
                        writer.Write("<td>" & HttpUtility.HtmlEncode(CellText(objValue)) & "</td>")
                    Next
                    writer.Write("</tr>")
                Next
                writer.Write("</table>")
            Next
        End Sub

        ''' <summary>
        ''' An A4 landscape document: the title, the parameters, then each data source's name and
        ''' a table of its columns and rows.
        ''' </summary>
        Private Function RenderPdf(ByVal Title As String) As Byte()
            Dim CellFont As Font = FontFactory.GetFont(FontFactory.HELVETICA, 6)
            Dim HeadFont As Font = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 6)
            Using objStream As New MemoryStream
                Dim objDocument As New Document(PageSize.A4.Rotate(), 20, 20, 20, 20)
                PdfWriter.GetInstance(objDocument, objStream)
                objDocument.Open()
                objDocument.Add(New Paragraph(Title, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12)))
                For Each objParameter As ReportParameter In _Parameters
                    objDocument.Add(New Paragraph(ParameterText(objParameter), FontFactory.GetFont(FontFactory.HELVETICA, 8)))
                Next
                For Each objDataSource As ReportDataSource In _DataSources
                    Dim dtRows As DataTable = GetTable(objDataSource)
                    objDocument.Add(New Paragraph(objDataSource.Name, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 8)))
                    If dtRows.Columns.Count > 0 Then
                        Dim objTable As New PdfPTable(dtRows.Columns.Count)
                        objTable.WidthPercentage = 100
                        objTable.HeaderRows = 1
                        For Each objColumn As DataColumn In dtRows.Columns
                            objTable.AddCell(New Phrase(objColumn.ColumnName, HeadFont))
                        Next
                        For Each drRow As DataRow In dtRows.Rows
                            For Each objValue As Object In drRow.ItemArray
                                objTable.AddCell(New Phrase(CellText(objValue), CellFont))
                            Next
                        Next
                        objDocument.Add(objTable)
                    End If
                Next
                objDocument.Close()
                Return objStream.ToArray()
            End Using
        End Function

        Private Function RenderExcel(ByVal Title As String) As Byte()
            Using objWorkbook As New XLWorkbook
                Dim objSheet As IXLWorksheet = objWorkbook.Worksheets.Add("Report")
                Dim RowNo As Integer = 1
                objSheet.Cell(RowNo, 1).SetValue(Title)
                For Each objParameter As ReportParameter In _Parameters
                    RowNo = RowNo + 1
                    objSheet.Cell(RowNo, 1).SetValue(ParameterText(objParameter))
                Next
                For Each objDataSource As ReportDataSource In _DataSources
                    Dim dtRows As DataTable = GetTable(objDataSource)
                    RowNo = RowNo + 2
                    objSheet.Cell(RowNo, 1).SetValue(objDataSource.Name)
                    RowNo = RowNo + 1
                    For ColNo As Integer = 0 To dtRows.Columns.Count - 1
                        objSheet.Cell(RowNo, ColNo + 1).SetValue(dtRows.Columns(ColNo).ColumnName)
                    Next
                    For Each drRow As DataRow In dtRows.Rows
                        RowNo = RowNo + 1
                        For ColNo As Integer = 0 To dtRows.Columns.Count - 1
                            objSheet.Cell(RowNo, ColNo + 1).SetValue(CellText(drRow(ColNo)))
                        Next
                    Next
                Next
                Using objStream As New MemoryStream
                    objWorkbook.SaveAs(objStream)
                    Return objStream.ToArray()
                End Using
            End Using
        End Function

        Private Function GetTable(ByVal objDataSource As ReportDataSource) As DataTable
            If TypeOf objDataSource.Value Is DataView Then
                Return CType(objDataSource.Value, DataView).ToTable()
            End If
            If objDataSource.Value Is Nothing Then
                Return New DataTable
            End If
            Return CType(objDataSource.Value, DataTable)
        End Function

        Private Function ParameterText(ByVal objParameter As ReportParameter) As String
            Dim Values(objParameter.Values.Count - 1) As String
            objParameter.Values.CopyTo(Values, 0)
            Return objParameter.Name & ": " & String.Join(", ", Values)
        End Function

        Private Function CellText(ByVal objValue As Object) As String
            If TypeOf objValue Is Byte() Then
                Return "(" & CType(objValue, Byte()).Length & " bytes)"
            End If
            Return Convert.ToString(objValue)
        End Function

#End Region

    End Class

End Namespace
