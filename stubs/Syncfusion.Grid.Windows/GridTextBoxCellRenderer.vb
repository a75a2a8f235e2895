' Stand-in for Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer: the editor of a grid's current cell: its text box and text.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridTextBoxCellRenderer
        Private ReadOnly grid As GridControl
        Private ReadOnly cell As GridCurrentCell

        Public Sub New(grid As GridControl, cell As GridCurrentCell)
            Me.grid = grid
            Me.cell = cell
        End Sub

        ' The editing text box; a cell not being edited gets a detached one.
        Public ReadOnly Property TextBox As System.Windows.Forms.TextBox
            Get
                Dim t = If(grid Is Nothing, Nothing, TryCast(grid.EditingControl, System.Windows.Forms.TextBox))
                Return If(t, New System.Windows.Forms.TextBox With {.Text = ControlText})
            End Get
        End Property

        ' The text in the editor (a text box, or a combo box's choice) while editing, else the cell's text.
        Public Property ControlText As String
            Get
                Dim t = If(grid Is Nothing, Nothing, grid.EditingControl)
                If t IsNot Nothing Then Return t.Text
                Return If(grid Is Nothing, "", grid.Model(cell.RowIndex, cell.ColIndex).Text)
            End Get
            Set(value As String)
                Dim t = If(grid Is Nothing, Nothing, grid.EditingControl)
                If t IsNot Nothing Then t.Text = value Else If grid IsNot Nothing Then grid.Model(cell.RowIndex, cell.ColIndex).Text = value
            End Set
        End Property

        ' The cell's rectangle on the grid, in the grid's client coordinates.
        Public Function GetCellBoundsCore(rowIndex As Integer, colIndex As Integer) As System.Drawing.Rectangle
            If grid Is Nothing OrElse rowIndex < 1 OrElse colIndex < 1 Then Return System.Drawing.Rectangle.Empty
            Return grid.GetCellDisplayRectangle(colIndex - 1, rowIndex - 1, False)
        End Function

        ' The style of the cell being edited.
        Public ReadOnly Property StyleInfo As GridStyleInfo
            Get
                Return If(grid Is Nothing, New GridStyleInfo, grid.Model(cell.RowIndex, cell.ColIndex))
            End Get
        End Property

        ' named by part 028 (solar): the cell the renderer draws, and its area in the grid
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Function GetCellBoundsCore(rowIndex As Integer, colIndex As Integer, margins As Boolean) As System.Drawing.Rectangle
            If grid Is Nothing OrElse rowIndex < 1 OrElse colIndex < 1 OrElse rowIndex > DirectCast(grid, System.Windows.Forms.DataGridView).Rows.Count OrElse colIndex > DirectCast(grid, System.Windows.Forms.DataGridView).Columns.Count Then Return System.Drawing.Rectangle.Empty
            Return grid.GetCellDisplayRectangle(colIndex - 1, rowIndex - 1, False)
        End Function
        ' The value in the editor: its text (the cell's text when it is not being edited).
        Public Property ControlValue As Object
            Get
                Return ControlText
            End Get
            Set(value As Object)
                ControlText = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class
End Namespace
