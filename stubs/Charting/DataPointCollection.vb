' Stand-in for System.Web.UI.DataVisualization.Charting.DataPointCollection (System.Web.DataVisualization,
' which Mono lacks): the points of a series, in the order they were added.

Imports System.Collections.ObjectModel

Namespace System.Web.UI.DataVisualization.Charting

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>
        ''' Appends a point with these Y values and returns it.
        ''' </summary>
        Public Overloads Function Add(ByVal ParamArray y() As Double) As DataPoint
            Dim point As New DataPoint
            point.YValues = y
            MyBase.Add(point)
            Return point
        End Function

    End Class

End Namespace
