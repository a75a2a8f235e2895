' Stand-in for Syncfusion.Windows.Forms.Grid.GridDropDownStyle: whether a combo cell takes only its list's items.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridDropDownStyle
        Editable
        Exclusive
        AutoComplete
    End Enum
End Namespace
