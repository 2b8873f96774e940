' Stand-in for Microsoft.Reporting.WebForms.PageCountMode of the ReportViewer WebForms control.
' The stand-in shows a report on one page, so the mode is kept only.

Namespace Microsoft.Reporting.WebForms

    Public Enum PageCountMode
        Estimate
    End Enum

End Namespace
