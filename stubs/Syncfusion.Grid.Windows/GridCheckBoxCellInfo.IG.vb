' Stand-in for Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo (continued): the flat look, the flag given to the constructor.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCheckBoxCellInfo
        Public Property FlatLook As Boolean
            Get
                Return Flat
            End Get
            Set(value As Boolean)
                Flat = value
            End Set
        End Property
    End Class
End Namespace
