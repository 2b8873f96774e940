' Stand-in for Microsoft.Reporting.WebForms.ReportDataSource of the ReportViewer WebForms control:
' data bound to a report under the name of one of its data sets (e.g. "AttendanceDetails_LogRecords").

Namespace Microsoft.Reporting.WebForms

    Public Class ReportDataSource

        Private _Name As String = ""
        Private _Value As Object

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        ''' <summary>
        ''' The rows: a DataTable (or a DataView).
        ''' </summary>
        Public Property Value() As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
            End Set
        End Property

    End Class

End Namespace
