' Stand-in for System.Web.UI.DataVisualization.Charting.Series (System.Web.DataVisualization, which
' Mono lacks): a named series of data points with its colour and label settings. Declared in
' markup by Name.

Imports System.Drawing

Namespace System.Web.UI.DataVisualization.Charting

    Public Class Series
        Inherits ChartNamedElement

        Private _Points As New DataPointCollection
        Private _Color As Color = Color.SteelBlue
        Private _LabelAngle As Integer
        Private _IsValueShownAsLabel As Boolean
        Private _SmartLabelStyle As New SmartLabelStyle

        Public ReadOnly Property Points() As DataPointCollection
            Get
                Return _Points
            End Get
        End Property

        Public Property Color() As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                _Color = value
            End Set
        End Property

        Public Property LabelAngle() As Integer
            Get
                Return _LabelAngle
            End Get
            Set(ByVal value As Integer)
                _LabelAngle = value
            End Set
        End Property

        Public Property IsValueShownAsLabel() As Boolean
            Get
                Return _IsValueShownAsLabel
            End Get
            Set(ByVal value As Boolean)
                _IsValueShownAsLabel = value
            End Set
        End Property

        Public ReadOnly Property SmartLabelStyle() As SmartLabelStyle
            Get
                Return _SmartLabelStyle
            End Get
        End Property

    End Class

End Namespace
