' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): the cell the style was read for
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property CellIdentity As GridStyleInfoIdentity
        Public Property Description As String = ""
        Public Property MaxLength As Integer
        Public Property FormulaTag As Object
    End Class
End Namespace
