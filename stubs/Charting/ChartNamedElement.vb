' Stand-in for System.Web.UI.DataVisualization.Charting.ChartNamedElement (System.Web.DataVisualization,
' which Mono lacks): a chart element found by its Name, as the pages find "Series1" and "ChartArea1".

Namespace System.Web.UI.DataVisualization.Charting

    Public MustInherit Class ChartNamedElement

        Private _Name As String = ""

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

    End Class

End Namespace
