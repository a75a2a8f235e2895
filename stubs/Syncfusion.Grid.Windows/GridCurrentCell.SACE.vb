' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (part): the move by direction that 021's SACE editor calls.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        ''' <summary>Moves the current cell count cells in the given direction (rows for Up/Down, columns for Left/Right).</summary>
        Public Function InternalMove(direction As GridDirectionType, count As Integer, options As GridSetCurrentCellOptions) As Boolean
            Select Case direction
                Case GridDirectionType.Left : Return MoveTo(RowIndex, Math.Max(0, ColIndex - count), options)
                Case GridDirectionType.Right : Return MoveTo(RowIndex, ColIndex + count, options)
                Case GridDirectionType.Up : Return MoveTo(Math.Max(0, RowIndex - count), ColIndex, options)
                Case GridDirectionType.Down : Return MoveTo(RowIndex + count, ColIndex, options)
            End Select
            Return False
        End Function
    End Class
End Namespace
