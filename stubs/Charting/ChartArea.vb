' Stand-in for System.Web.UI.DataVisualization.Charting.ChartArea (System.Web.DataVisualization,
' which Mono lacks): the plotting area with its two axes. Declared in markup by Name.

Namespace System.Web.UI.DataVisualization.Charting

    Public Class ChartArea
        Inherits ChartNamedElement

        Private _AxisX As New Axis
        Private _AxisY As New Axis

        Public ReadOnly Property AxisX() As Axis
            Get
                Return _AxisX
            End Get
        End Property

        Public ReadOnly Property AxisY() As Axis
            Get
                Return _AxisY
            End Get
        End Property

    End Class

End Namespace
