' Stand-in for DevComponents.DotNetBar.Rendering.TreeSelectionColors: the selection colours of an AdvTree.
Namespace DevComponents.DotNetBar.Rendering
    Public Class TreeSelectionColors
        Public Property FullRowSelect As New TreeSelectionColorTable()
        Public Property FullRowSelectInactive As New TreeSelectionColorTable()
        Public Property HighlightCells As New TreeSelectionColorTable()
        Public Property HighlightCellsInactive As New TreeSelectionColorTable()
        Public Property NodeHotTracking As New TreeSelectionColorTable()
    End Class
End Namespace
