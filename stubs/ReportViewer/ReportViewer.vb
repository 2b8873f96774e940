' Stand-in for Microsoft.Reporting.WebForms.ReportViewer, the ReportViewer WebForms control. It
' shows its LocalReport as plain HTML (title, parameters, one table per bound data source) under a
' small toolbar whose links export the report through LocalReport.Render as a PDF or Excel
' download. As with the real control, the report the page set up stays in the session for the
' page's later postbacks (the toolbar's exports); a first load starts with an empty report. A
' report that cannot be processed shows its error in place of the report.

Imports System.IO

Namespace Microsoft.Reporting.WebForms

    Public Class ReportViewer
        Inherits WebControl
        Implements IPostBackEventHandler

        Private _LocalReport As LocalReport
        Private _ProcessingMode As ProcessingMode = ProcessingMode.Local
        Private _PageCountMode As PageCountMode = PageCountMode.Estimate

#Region "Properties"

        Public ReadOnly Property LocalReport() As LocalReport
            Get
                If _LocalReport Is Nothing AndAlso Page.IsPostBack Then
                    _LocalReport = TryCast(Context.Session(SessionKey), LocalReport)
                End If
                If _LocalReport Is Nothing Then
                    Reset()
                End If
                Return _LocalReport
            End Get
        End Property

        Public Property ProcessingMode() As ProcessingMode
            Get
                Return _ProcessingMode
            End Get
            Set(ByVal value As ProcessingMode)
                _ProcessingMode = value
            End Set
        End Property

        Public Property PageCountMode() As PageCountMode
            Get
                Return _PageCountMode
            End Get
            Set(ByVal value As PageCountMode)
                _PageCountMode = value
            End Set
        End Property

        Private ReadOnly Property SessionKey() As String
            Get
                Return "ReportViewer:" & Page.AppRelativeVirtualPath & ":" & UniqueID
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Drops the report definition, data sources and parameters of any earlier report.
        ''' </summary>
        Public Sub Reset()
            _LocalReport = New LocalReport
            Context.Session(SessionKey) = _LocalReport
        End Sub

        ''' <summary>
        ''' Export link: renders the report in the format named by the link and sends it as a download.
        ''' </summary>
        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim MimeType As String = ""
            Dim Encoding As String = ""
            Dim Extension As String = ""
            Dim Streams() As String = Nothing
            Dim Warnings() As Warning = Nothing
            Dim Bytes() As Byte = LocalReport.Render(eventArgument, Nothing, MimeType, Encoding, Extension, Streams, Warnings)
            Page.Response.Clear()
            Page.Response.ContentType = MimeType
            Page.Response.AddHeader("Content-Disposition", "attachment; filename=" & LocalReport.DisplayName & "." & Extension)
            Page.Response.BinaryWrite(Bytes)
            Page.Response.End()
        End Sub

#End Region

#Region "Render"

        Protected Overrides ReadOnly Property TagKey() As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        ''' <summary>
        ''' The export links post back in full even inside an UpdatePanel, since they answer with a file.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            Dim objScriptManager As ScriptManager = ScriptManager.GetCurrent(Page)
            If objScriptManager IsNot Nothing Then
                objScriptManager.RegisterPostBackControl(Me)
            End If
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            If LocalReport.ReportPath = "" Then
                Exit Sub
            End If
            Try
                Dim Title As String = LocalReport.GetTitle()
                writer.Write("<div>Export: <a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "PDF", True) & """>PDF</a> | ")
                writer.Write("<a href=""" & Page.ClientScript.GetPostBackClientHyperlink(Me, "EXCELOPENXML", True) & """>Excel</a></div>")
                LocalReport.RenderHtml(writer, Title)
            Catch ex As Exception
                writer.Write("<div style=""color:red"">" & HttpUtility.HtmlEncode(ex.Message) & "</div>")
            End Try
        End Sub

#End Region

    End Class

End Namespace
