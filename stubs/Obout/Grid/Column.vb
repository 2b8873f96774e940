' Stand-in for a column of the obout grid (Obout.Grid.Column): a column of the Grid stand-in (see
' Grid.vb). It shows DataField (a record carries the DataField of every column, hidden ones too),
' or the template TemplateId names, or Edit and Delete links (AllowEdit, AllowDelete). It derives
' from DataControlField, which gives HeaderText and Visible, because pages also cast it to that. What
' the page changes in a column (HeaderText, Visible, AllowEdit, AllowDelete) the grid keeps in its ViewState.

Namespace Obout.Grid

    Public Class Column
        Inherits DataControlField

        Public Property DataField As String = ""
        Public Property Width As String = ""
        Public Property [ReadOnly] As Boolean
        Public Property AllowEdit As Boolean
            Get
                Return CBool(If(ViewState("AllowEdit"), False))
            End Get
            Set(ByVal value As Boolean)
                ViewState("AllowEdit") = value
            End Set
        End Property
        Public Property AllowDelete As Boolean
            Get
                Return CBool(If(ViewState("AllowDelete"), False))
            End Get
            Set(ByVal value As Boolean)
                ViewState("AllowDelete") = value
            End Set
        End Property
        Public Property TemplateId As String = ""
        Public Property HeaderTemplateId As String = ""

        Protected Overrides Function CreateField() As DataControlField
            Return New Column
        End Function

    End Class

End Namespace
