' Stand-in for the obout grid's row kinds (Obout.Grid.GridRowType): what a GridRow of the Grid
' stand-in (see Grid.vb) holds, the column headings or one record.

Namespace Obout.Grid

    Public Enum GridRowType
        Header
        DataRow
    End Enum

End Namespace
