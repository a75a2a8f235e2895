' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): moves by one row, activation with options, closing of a drop-down
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public Function Activate(rowIndex As Integer, colIndex As Integer, options As GridSetCurrentCellOptions) As Boolean
            Return MoveTo(rowIndex, colIndex)
        End Function

        Public Sub SetCurrentCellNoActivate(rowIndex As Integer, colIndex As Integer)
            SetPositionNoActivate(rowIndex, colIndex)
        End Sub

        Public Function MoveUp() As Boolean
            Return RowIndex > 1 AndAlso MoveTo(RowIndex - 1, ColIndex)
        End Function

        Public Function MoveDown() As Boolean
            Return MoveTo(RowIndex + 1, ColIndex)
        End Function

        Public Sub CloseDropDown(reason As Syncfusion.Windows.Forms.PopupCloseType)
            If Grid IsNot Nothing Then Grid.EndEdit()
        End Sub
    End Class
End Namespace
