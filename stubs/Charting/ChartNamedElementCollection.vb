' Stand-in for System.Web.UI.DataVisualization.Charting.ChartNamedElementCollection (System.Web.DataVisualization,
' which Mono lacks): the chart's series or chart areas, reached by position or by name.

Imports System.Collections.ObjectModel

Namespace System.Web.UI.DataVisualization.Charting

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        ''' <summary>
        ''' The element with this name; an unknown name throws, as on the real chart.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then
                        Return element
                    End If
                Next
                Throw New ArgumentException("A chart element with the name '" & name & "' could not be found.")
            End Get
        End Property

    End Class

End Namespace
