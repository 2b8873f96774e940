' Stand-in for the container of an obout grid template (the Container of a GridTemplate, see
' Grid.vb): one cell's data for the template's binding expressions. Value is the cell's field as
' text (a heading's text in a header template), DataItem the row's fields (Nothing in a header), so
' <%# Container.Value %>, <%# Container.DataItem["Field"] %> and <%# Eval("Field") %> all work;
' RowIndex and Grid give what a row's postback names: Grid.UniqueID and the row on the page.

Imports System.Data

Namespace Obout.Grid

    Public Class GridTemplateContainer
        Inherits Control
        Implements INamingContainer, IDataItemContainer

        Private _Grid As Grid
        Private _RowIndex As Integer
        Private _Value As String
        Private _DataItem As DataRowView

        Public Sub New(ByVal Grid As Grid, ByVal RowIndex As Integer, ByVal Value As String, ByVal DataItem As DataRowView)
            _Grid = Grid
            _RowIndex = RowIndex
            _Value = Value
            _DataItem = DataItem
        End Sub

        Public ReadOnly Property Grid() As Grid
            Get
                Return _Grid
            End Get
        End Property

        Public ReadOnly Property RowIndex() As Integer
            Get
                Return _RowIndex
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return _Value
            End Get
        End Property

        Public ReadOnly Property DataItem() As DataRowView
            Get
                Return _DataItem
            End Get
        End Property

        Private ReadOnly Property BoundItem() As Object Implements IDataItemContainer.DataItem
            Get
                Return _DataItem
            End Get
        End Property

        Private ReadOnly Property DataItemIndex() As Integer Implements IDataItemContainer.DataItemIndex
            Get
                Return _RowIndex
            End Get
        End Property

        Private ReadOnly Property DisplayIndex() As Integer Implements IDataItemContainer.DisplayIndex
            Get
                Return _RowIndex
            End Get
        End Property

    End Class

End Namespace
