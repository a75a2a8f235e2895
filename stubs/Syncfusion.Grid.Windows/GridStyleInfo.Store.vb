' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): a style made from a cell's stored values.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Sub New(store As GridStyleInfoStore)
            Me.New(If(store Is Nothing, New GridStyleInfo, store.Stile))
        End Sub
    End Class
End Namespace
