' Stand-in for Microsoft.Reporting.WebForms.ReportViewer, the ReportViewer WebForms control.
' Members the pages call; the report is shown by a later change.

Namespace Microsoft.Reporting.WebForms

    Public Class ReportViewer
        Inherits WebControl

        Private _LocalReport As LocalReport
        Private _ProcessingMode As ProcessingMode = ProcessingMode.Local
        Private _PageCountMode As PageCountMode = PageCountMode.Estimate

#Region "Properties"

        Public ReadOnly Property LocalReport() As LocalReport
            Get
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

#End Region

#Region "Methods"

        ''' <summary>
        ''' Drops the report definition, data sources and parameters of any earlier report.
        ''' </summary>
        Public Sub Reset()
            _LocalReport = New LocalReport
        End Sub

#End Region

    End Class

End Namespace
