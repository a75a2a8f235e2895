' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): moving with a scroll flag, editing with or without selecting the text
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        Public Function MoveTo(rowIndex As Integer, colIndex As Integer, options As GridSetCurrentCellOptions, scrollInView As Boolean) As Boolean
            Return MoveTo(rowIndex, colIndex)
        End Function

        Public Sub BeginEdit(selectAll As Boolean)
            If Grid IsNot Nothing Then Grid.BeginEdit(selectAll)
        End Sub
    End Class
End Namespace
