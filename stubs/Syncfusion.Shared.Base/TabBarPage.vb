' Stand-in for Syncfusion.Windows.Forms.TabBarPage: one page of a TabBarSplitterControl, its Text on the tab.
Namespace Syncfusion.Windows.Forms
    Public Class TabBarPage
        Inherits System.Windows.Forms.TabPage
    End Class
End Namespace
