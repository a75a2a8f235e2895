' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): the cell the style was read for
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property CellIdentity As GridStyleInfoIdentity
    End Class
End Namespace
