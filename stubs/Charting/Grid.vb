' Stand-in for System.Web.UI.DataVisualization.Charting.Grid (System.Web.DataVisualization, which
' Mono lacks): the grid lines of an axis, as the pages set them.

Imports System.Drawing

Namespace System.Web.UI.DataVisualization.Charting

    Public Class Grid

        Private _Enabled As Boolean = True
        Private _LineColor As Color = Color.Black

        Public Property Enabled() As Boolean
            Get
                Return _Enabled
            End Get
            Set(ByVal value As Boolean)
                _Enabled = value
            End Set
        End Property

        Public Property LineColor() As Color
            Get
                Return _LineColor
            End Get
            Set(ByVal value As Color)
                _LineColor = value
            End Set
        End Property

    End Class

End Namespace
