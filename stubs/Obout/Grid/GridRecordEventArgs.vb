' Stand-in for the arguments of the obout grid's InsertCommand, UpdateCommand and DeleteCommand
' events (Obout.Grid.GridRecordEventArgs): the record, a Hashtable of the row's fields as text by
' DataField name. A message the handler puts in Record("Error") is shown above the grid (see Grid.vb).

Imports System.Collections

Namespace Obout.Grid

    Public Class GridRecordEventArgs
        Inherits EventArgs

        Private _Record As Hashtable

        Public Sub New(ByVal Record As Hashtable)
            _Record = Record
        End Sub

        Public ReadOnly Property Record() As Hashtable
            Get
                Return _Record
            End Get
        End Property

    End Class

End Namespace
