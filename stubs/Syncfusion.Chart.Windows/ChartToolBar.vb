' Stands in for the toolbar of a Syncfusion chart (ChartControl.ToolBar): the items it was given.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBar
        Public Property EnableDefaultItems As Boolean = True
        Public Property ShowBorder As Boolean = True
        Public Property ButtonSize As New Size(24, 24)
        Public ReadOnly Property Items As New List(Of ChartToolBarItem)
    End Class
End Namespace
