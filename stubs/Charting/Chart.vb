' Stand-in for System.Web.UI.DataVisualization.Charting.Chart (System.Web.DataVisualization, which
' Mono lacks). Series and chart areas are declared in markup (<Series>, <ChartAreas>) and filled by
' the page; drawing comes with a later change.

Namespace System.Web.UI.DataVisualization.Charting

    <ParseChildren(True), PersistChildren(False)>
    Public Class Chart
        Inherits WebControl

        Private _Series As New ChartNamedElementCollection(Of Series)
        Private _ChartAreas As New ChartNamedElementCollection(Of ChartArea)

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Series() As ChartNamedElementCollection(Of Series)
            Get
                Return _Series
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property ChartAreas() As ChartNamedElementCollection(Of ChartArea)
            Get
                Return _ChartAreas
            End Get
        End Property

    End Class

End Namespace
