' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfoStore: the stored values of a cell's style (as GridData gives a cell),
' from which a GridStyleInfo is made.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridStyleInfoStore
        Friend ReadOnly Stile As GridStyleInfo

        Friend Sub New(stile As GridStyleInfo)
            Me.Stile = stile
        End Sub

        Public Shared Widening Operator CType(stile As GridStyleInfo) As GridStyleInfoStore
            If stile Is Nothing Then Return Nothing
            Return New GridStyleInfoStore(stile)
        End Operator
    End Class
End Namespace
