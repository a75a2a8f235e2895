' Stand-in for Syncfusion.Windows.Forms.OfficeScrollBars: the look of a control's scroll bars.
Namespace Syncfusion.Windows.Forms
    Public Enum OfficeScrollBars
        None
        Office2007
        Office2010
        Metro
        Office2016
    End Enum
End Namespace
