' Stand-in for Syncfusion.Windows.Forms.Grid.GridControlBaseImp: the base of the GridControl (accessibility kept as set).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridControlBaseImp
        Inherits System.Windows.Forms.DataGridView

        Public Property AccessibilityEnabled As Boolean
    End Class
End Namespace
