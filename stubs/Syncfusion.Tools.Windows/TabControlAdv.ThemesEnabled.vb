' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): the themed look switch, kept, not drawn
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property ThemesEnabled As Boolean
    End Class
End Namespace
