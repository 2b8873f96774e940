' Stand-in for System.Web.UI.DataVisualization.Charting.Axis (System.Web.DataVisualization, which
' Mono lacks): an axis of a chart area with its title, line and grids.

Imports System.Drawing

Namespace System.Web.UI.DataVisualization.Charting

    Public Class Axis

        Private _Interval As Double
        Private _Title As String = ""
        Private _TitleFont As Font
        Private _TitleForeColor As Color = Color.Black
        Private _LineColor As Color = Color.Black
        Private _MajorGrid As New Grid
        Private _MinorGrid As New Grid

        Public Property Interval() As Double
            Get
                Return _Interval
            End Get
            Set(ByVal value As Double)
                _Interval = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
            End Set
        End Property

        Public Property TitleFont() As Font
            Get
                Return _TitleFont
            End Get
            Set(ByVal value As Font)
                _TitleFont = value
            End Set
        End Property

        Public Property TitleForeColor() As Color
            Get
                Return _TitleForeColor
            End Get
            Set(ByVal value As Color)
                _TitleForeColor = value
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

        Public ReadOnly Property MajorGrid() As Grid
            Get
                Return _MajorGrid
            End Get
        End Property

        Public ReadOnly Property MinorGrid() As Grid
            Get
                Return _MinorGrid
            End Get
        End Property

    End Class

End Namespace
