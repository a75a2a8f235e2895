' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): a move by n cells in a direction, named by 021's certificate form
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public Function InternalMove(direction As GridDirectionType, n As Integer, options As GridSetCurrentCellOptions) As Boolean
            Select Case direction
                Case GridDirectionType.Right : Return MoveTo(RowIndex, ColIndex + n)
                Case GridDirectionType.Left : Return ColIndex - n >= 0 AndAlso MoveTo(RowIndex, ColIndex - n)
                Case GridDirectionType.Down : Return MoveTo(RowIndex + n, ColIndex)
                Case GridDirectionType.Up : Return RowIndex - n >= 0 AndAlso MoveTo(RowIndex - n, ColIndex)
                Case Else : Return False
            End Select
        End Function
    End Class
End Namespace
