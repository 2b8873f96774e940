' Stand-in for Microsoft.Reporting.WebForms.LocalReport of the ReportViewer WebForms control: a
' report processed on the server from its .rdlc definition (ReportPath) and the data sources and
' parameters the page gives. Members the pages call; processing comes with a later change.

Imports System.Collections.ObjectModel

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

#End Region

#Region "Methods"

        ''' <summary>
        ''' Sets the report's parameters; a parameter set again replaces its earlier value.
        ''' </summary>
        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each objParameter As ReportParameter In parameters
                _Parameters.RemoveAll(Function(p) p.Name = objParameter.Name)
                _Parameters.Add(objParameter)
            Next
        End Sub

#End Region

    End Class

End Namespace
