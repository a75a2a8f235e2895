Imports Bralerex.XCAD2D.D2D.Entities

Namespace Designer
    Partial Public Class Designer2D
        Private mSelectionShape As SelectionShape
        Private mGhostBoundShape As GhostBoundShape
        Private mCollectionStorePointClick As List(Of D2DPoint)
        ''' <summary>Snap step of pasted shapes, which land 10 units away from the copied ones.</summary>
        Private Const DefaultSnap As Integer = 10

        ''' <summary>Shows an error that stopped a mouse action.</summary>
        Private Sub DisplayException(ex As Exception)
            MessageBox.Show(ex.Message, My.Resources.Attenzione, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub
    End Class
End Namespace
