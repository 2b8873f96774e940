' Stand-in for the arguments of the obout grid's RowDataBound event (Obout.Grid.GridRowEventArgs):
' the row just built from a record by the Grid stand-in (see Grid.vb).

Namespace Obout.Grid

    Public Class GridRowEventArgs
        Inherits EventArgs

        Private _Row As GridRow

        Public Sub New(ByVal Row As GridRow)
            _Row = Row
        End Sub

        Public ReadOnly Property Row() As GridRow
            Get
                Return _Row
            End Get
        End Property

    End Class

End Namespace
