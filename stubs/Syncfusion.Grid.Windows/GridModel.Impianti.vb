' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): column styles by index and the hidden rows and columns
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Public ReadOnly Property ColStyles As GridColStyles
            Get
                Return New GridColStyles(Me)
            End Get
        End Property

        Public ReadOnly Property Cols As GridModelRowColOperations
            Get
                Return New GridModelRowColOperations(HideCols)
            End Get
        End Property

        Public ReadOnly Property Rows As GridModelRowColOperations
            Get
                Return New GridModelRowColOperations(HideRows)
            End Get
        End Property
    End Class
End Namespace
