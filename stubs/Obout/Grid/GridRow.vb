' Stand-in for a row of the obout grid (Obout.Grid.GridRow): a table row of the Grid stand-in (see
' Grid.vb) with one cell a column, in the order of the grid's Columns (hidden columns included), so
' Cells(i) is the cell of Columns(i).

Namespace Obout.Grid

    Public Class GridRow
        Inherits TableRow

        Private _RowType As GridRowType

        Public Sub New(ByVal RowType As GridRowType)
            _RowType = RowType
        End Sub

        Public ReadOnly Property RowType() As GridRowType
            Get
                Return _RowType
            End Get
        End Property

    End Class

End Namespace
