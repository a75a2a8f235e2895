' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell: the current cell of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property ErrorMessage As String = ""
        Friend Property Grid As GridControl

        Public ReadOnly Property Renderer As GridTextBoxCellRenderer
            Get
                If Grid IsNot Nothing AndAlso Grid.Model(RowIndex, ColIndex).CellType = "ComboBox" Then Return New GridComboBoxCellRenderer(Grid, Me)
                Return New GridTextBoxCellRenderer(Grid, Me)
            End Get
        End Property

        Public ReadOnly Property IsEditing As Boolean
            Get
                Return Grid IsNot Nothing AndAlso Grid.IsCurrentCellInEditMode
            End Get
        End Property

        Public Sub BeginEdit()
            If Grid IsNot Nothing Then Grid.BeginEdit(True)
        End Sub

        Public Function EndEdit() As Boolean
            Return Grid Is Nothing OrElse Grid.EndEdit()
        End Function

        ''' <summary>Commits the value being edited into the cell.</summary>
        Public Function ConfirmChanges(closeDropDown As Boolean) As Boolean
            Return Grid Is Nothing OrElse Grid.CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit)
        End Function

        Public Function Activate(rowIndex As Integer, colIndex As Integer) As Boolean
            Return MoveTo(rowIndex, colIndex)
        End Function

        Public Sub SetPositionNoActivate(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub

        Public Function MoveTo(rowIndex As Integer, colIndex As Integer, options As GridSetCurrentCellOptions) As Boolean
            Return MoveTo(rowIndex, colIndex)
        End Function

        Public ReadOnly Property RangeInfo As GridRangeInfo
            Get
                Return GridRangeInfo.Cell(RowIndex, ColIndex)
            End Get
        End Property

        Public Function MoveTo(range As GridRangeInfo) As Boolean
            Return MoveTo(range.Top, range.Left)
        End Function

        Public Function MoveTo(rowIndex As Integer, colIndex As Integer) As Boolean
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
            Return True
        End Function

        Public Function MoveRight(n As Integer) As Boolean
            Return MoveTo(RowIndex, ColIndex + n)
        End Function
    End Class
End Namespace
