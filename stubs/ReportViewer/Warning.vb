' Stand-in for Microsoft.Reporting.WebForms.Warning of the ReportViewer WebForms control: what
' LocalReport.Render hands back besides the bytes. The stand-in's rendering gives none.

Namespace Microsoft.Reporting.WebForms

    Public Class Warning

        Private _Message As String = ""

        Public ReadOnly Property Message() As String
            Get
                Return _Message
            End Get
        End Property

    End Class

End Namespace
