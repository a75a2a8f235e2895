' Stand-in for Syncfusion.Windows.Forms.Grid.GridComboBoxListBoxPart: the list a combo cell drops down, and how many rows it shows.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridComboBoxListBoxPart
        Inherits System.Windows.Forms.ListBox
        Public Property DropDownRows As Integer = 8
    End Class
End Namespace
