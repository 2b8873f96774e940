' Stand-in for the obout grid template (Obout.Grid.GridTemplate): a named template of the Grid
' stand-in (see Grid.vb), instantiated in a GridTemplateContainer for each cell of the columns whose
' TemplateId (or HeaderTemplateId) names its ID.

Namespace Obout.Grid

    <ParseChildren(True), PersistChildren(False)> _
    Public Class GridTemplate
        Inherits Control

        Private _Template As ITemplate

        <PersistenceMode(PersistenceMode.InnerProperty), TemplateContainer(GetType(GridTemplateContainer))> _
        Public Property Template() As ITemplate
            Get
                Return _Template
            End Get
            Set(ByVal value As ITemplate)
                _Template = value
            End Set
        End Property

    End Class

End Namespace
