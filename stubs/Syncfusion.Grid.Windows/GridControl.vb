' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl: a DataGridView showing the cells of its GridModel (row 0 and column 0 as headers) and writing edits back to it.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridControl
        Inherits System.Windows.Forms.DataGridView

        Public ReadOnly Property Model As New GridModel

        Public Event CurrentCellValidated As EventHandler

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            AddHandler Model.Changed, Sub() ShowModel()
        End Sub

        Public Shadows Property RowCount As Integer
            Get
                Return Model.RowCount
            End Get
            Set(value As Integer)
                Model.RowCount = value
            End Set
        End Property

        Public Property ColCount As Integer
            Get
                Return Model.ColCount
            End Get
            Set(value As Integer)
                Model.ColCount = value
            End Set
        End Property

        Default Public Shadows ReadOnly Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Return Model(row, col)
            End Get
        End Property

        Private Sub ShowModel()
            MyBase.RowCount = 0
            ColumnCount = Model.ColCount
            For c As Integer = 1 To Model.ColCount
                Columns(c - 1).HeaderText = Model(0, c).Text
            Next
            MyBase.RowCount = Model.RowCount
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            e.Value = Model(e.RowIndex + 1, e.ColumnIndex + 1).Text
            MyBase.OnCellValueNeeded(e)
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            Model(e.RowIndex + 1, e.ColumnIndex + 1).Text = If(e.Value Is Nothing, "", e.Value.ToString())
            MyBase.OnCellValuePushed(e)
        End Sub

        Protected Overrides Sub OnCellValidated(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            RaiseEvent CurrentCellValidated(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
