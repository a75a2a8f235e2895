' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the cells holding data, as GridData
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public ReadOnly Property Data As GridData
            Get
                Return New GridData(Model)
            End Get
        End Property
    End Class
End Namespace
