' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): the Office 2007 colour theme of the tabs, kept as set
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property Office2007ColorScheme As Syncfusion.Windows.Forms.Office2007Theme
    End Class
End Namespace
