' Stand-in for System.Web.UI.DataVisualization.Charting.DataPoint (System.Web.DataVisualization,
' which Mono lacks): one point of a series with its Y values, label and colours.

Imports System.Drawing

Namespace System.Web.UI.DataVisualization.Charting

    Public Class DataPoint

        Private _YValues() As Double = New Double() {0}
        Private _AxisLabel As String = ""
        Private _Label As String = ""
        Private _LabelForeColor As Color = Color.Black
        Private _Color As Color = Color.Empty
        Private _Font As Font

        Public Property YValues() As Double()
            Get
                Return _YValues
            End Get
            Set(ByVal value As Double())
                _YValues = value
            End Set
        End Property

        Public Sub SetValueY(ByVal ParamArray yValue() As Object)
            Dim values(yValue.Length - 1) As Double
            For i As Integer = 0 To yValue.Length - 1
                values(i) = CDbl(yValue(i))
            Next
            _YValues = values
        End Sub

        Public Property AxisLabel() As String
            Get
                Return _AxisLabel
            End Get
            Set(ByVal value As String)
                _AxisLabel = value
            End Set
        End Property

        Public Property Label() As String
            Get
                Return _Label
            End Get
            Set(ByVal value As String)
                _Label = value
            End Set
        End Property

        Public Property LabelForeColor() As Color
            Get
                Return _LabelForeColor
            End Get
            Set(ByVal value As Color)
                _LabelForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' The point's own colour; Color.Empty means the series colour.
        ''' </summary>
        Public Property Color() As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                _Color = value
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return _Font
            End Get
            Set(ByVal value As Font)
                _Font = value
            End Set
        End Property

    End Class

End Namespace
