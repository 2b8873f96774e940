' Stand-in for Microsoft.Reporting.WebForms.ReportParameter of the ReportViewer WebForms control:
' a named value handed to a report through LocalReport.SetParameters (e.g. ShowLogo = "Y").

Imports System.Collections.Specialized

Namespace Microsoft.Reporting.WebForms

    Public Class ReportParameter

        Private _Name As String = ""
        Private _Values As New StringCollection

        Public Sub New(ByVal name As String, ByVal value As String)
            _Name = name
            _Values.Add(value)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property Values() As StringCollection
            Get
                Return _Values
            End Get
        End Property

    End Class

End Namespace
