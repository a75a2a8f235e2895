' Stand-in for the row styles of a Syncfusion grid (GridControl.RowStyles): the style of each row, by row number.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowStyles
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        Default Public ReadOnly Property Item(row As Integer) As GridStyleInfo
            Get
                Return model.RowStyle(row)
            End Get
        End Property
    End Class
End Namespace
