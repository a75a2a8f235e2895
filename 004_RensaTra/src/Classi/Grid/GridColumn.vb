Namespace Classi.Grid

    ''' <summary>
    ''' A column of a LogicalGrid: header text, tip, cell type, alignment, width and visibility. Once added
    ''' (LogicalGrid.AggiungiColonna) its width and visibility are the grid's.
    ''' </summary>
    Public Class GridColumn
        Friend Griglia As Controlli.LogicalGrid
        Friend Indice As Integer
        Private _width As Integer = 100
        Private _hidden As Boolean

        Public Property Text As String = ""
        Public Property Tip As String = ""
        Public Property CellType As GRID_CELL_TYPE
        Public Property HorizontalAlignment As Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment

        Public Property Width As Integer
            Get
                Return If(Griglia Is Nothing, _width, Griglia.ColWidths(Indice))
            End Get
            Set(value As Integer)
                _width = value
                If Griglia IsNot Nothing Then Griglia.ColWidths(Indice) = value
            End Set
        End Property

        Public Property Hidden As Boolean
            Get
                Return If(Griglia Is Nothing, _hidden, Griglia.HideCols(Indice))
            End Get
            Set(value As Boolean)
                _hidden = value
                If Griglia IsNot Nothing Then Griglia.HideCols(Indice) = value
            End Set
        End Property

    End Class

End Namespace
