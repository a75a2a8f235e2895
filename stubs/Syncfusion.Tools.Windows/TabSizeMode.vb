' Stand-in for Syncfusion.Windows.Forms.Tools.TabSizeMode: how the tabs of a TabControlAdv are sized.
Namespace Syncfusion.Windows.Forms.Tools
    Public Enum TabSizeMode
        Normal
        Fixed
        FillToRight
        ShrinkToFit
    End Enum
End Namespace
