' Stand-in for Syncfusion.Windows.Forms.Grid.GridCellInfoCollection: the cells of a grid; cells a designer adds go into its model.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCellInfoCollection
        Implements IEnumerable(Of GridCellInfo)
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        Public Sub AddRange(cells As GridCellInfo())
            For Each c In cells
                model.SetCell(c.Row, c.Col, c.StyleInfo)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of GridCellInfo) Implements IEnumerable(Of GridCellInfo).GetEnumerator
            Return model.GetCells().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
