' Stand-in for System.Web.UI.DataVisualization.Charting.SmartLabelStyle (System.Web.DataVisualization,
' which Mono lacks): whether labels are moved apart when they overlap.

Namespace System.Web.UI.DataVisualization.Charting

    Public Class SmartLabelStyle

        Private _Enabled As Boolean = True

        Public Property Enabled() As Boolean
            Get
                Return _Enabled
            End Get
            Set(ByVal value As Boolean)
                _Enabled = value
            End Set
        End Property

    End Class

End Namespace
