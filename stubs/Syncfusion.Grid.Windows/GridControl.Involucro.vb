' Stand-in for Syncfusion's GridControl (continued): QueryCellInfo (a cell's look asked for as it is shown: here its tooltip) and CurrentCellStartEditing.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Event QueryCellInfo As EventHandler(Of GridQueryCellInfoEventArgs)
        Public Event CurrentCellStartEditing As System.ComponentModel.CancelEventHandler

        ' The handlers get a copy of the cell's style; the tooltip it ends with is the one shown.
        Protected Overrides Sub OnCellToolTipTextNeeded(e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs)
            MyBase.OnCellToolTipTextNeeded(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim a As New GridQueryCellInfoEventArgs(e.RowIndex + 1, e.ColumnIndex + 1, New GridStyleInfo(Model(e.RowIndex + 1, e.ColumnIndex + 1)))
            RaiseEvent QueryCellInfo(Me, a)
            If a.Style.CellTipText <> "" Then e.ToolTipText = a.Style.CellTipText
        End Sub

        Private Function AvviaModifica() As Boolean
            Dim a As New System.ComponentModel.CancelEventArgs()
            RaiseEvent CurrentCellStartEditing(Me, a)
            Return a.Cancel
        End Function
    End Class
End Namespace
