' Stand-in for the column styles of a Syncfusion grid (GridControl.ColStyles): the style of each column by index.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridColStyles
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        Default Public Property Item(col As Integer) As GridStyleInfo
            Get
                Return model.ColStyle(col)
            End Get
            Set(value As GridStyleInfo)
                model.SetColStyle(col, value)
            End Set
        End Property
    End Class
End Namespace
