' Stand-in for Microsoft.Reporting.WebForms.ProcessingMode of the ReportViewer WebForms control:
' the pages process every report locally, from .rdlc files and the data they bind.

Namespace Microsoft.Reporting.WebForms

    Public Enum ProcessingMode
        Local
    End Enum

End Namespace
