' Stand-in for Syncfusion.Windows.Forms.Grid.GridColWidthCollection: a grid's designer column widths, written into its column sizes.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColWidthCollection
        Private ReadOnly sizes As GridRowColSizeCollection

        Public Sub New(sizes As GridRowColSizeCollection)
            Me.sizes = sizes
        End Sub

        Public Sub AddRange(items As GridColWidth())
            For Each w In items
                sizes(w.Index) = w.Width
            Next
        End Sub

        Public Sub Add(item As GridColWidth)
            sizes(item.Index) = item.Width
        End Sub
    End Class
End Namespace
