' Stand-in for a column of the obout grid (Obout.Grid.Column): a column of the Grid stand-in (see
' Grid.vb). It shows DataField (a record carries the DataField of every column, hidden ones too),
' or the template TemplateId names, or Edit and Delete links (AllowEdit, AllowDelete). It derives
' from DataControlField, which gives HeaderText and Visible, because pages also cast it to that.

Namespace Obout.Grid

    Public Class Column
        Inherits DataControlField

        Public Property DataField As String = ""
        Public Property Width As String = ""
        Public Property [ReadOnly] As Boolean
        Public Property AllowEdit As Boolean
        Public Property AllowDelete As Boolean
        Public Property TemplateId As String = ""
        Public Property HeaderTemplateId As String = ""

        Protected Overrides Function CreateField() As DataControlField
            Return New Column
        End Function

    End Class

End Namespace
