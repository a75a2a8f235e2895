' Stand-in for Syncfusion.Windows.Forms.Grid.GridComboSelectionOptions: how a combo cell completes what is typed.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridComboSelectionOptions
        None = 0
        AutoComplete = 1
        AutoSuggest = 2
        Both = 3
    End Enum
End Namespace
