' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowHeightCollection: a grid's designer row heights, written into its row sizes.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowHeightCollection
        Private ReadOnly sizes As GridRowColSizeCollection

        Public Sub New(sizes As GridRowColSizeCollection)
            Me.sizes = sizes
        End Sub

        Public Sub AddRange(items As GridRowHeight())
            For Each h In items
                sizes(h.Index) = h.Height
            Next
        End Sub

        Public Sub Add(item As GridRowHeight)
            AddRange({item})
        End Sub
    End Class
End Namespace
