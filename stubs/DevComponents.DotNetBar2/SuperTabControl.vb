' Stand-in for DevComponents.DotNetBar.SuperTabControl: a Windows Forms TabControl.
Namespace DevComponents.DotNetBar
    Public Class SuperTabControl
        Inherits System.Windows.Forms.TabControl
    End Class
End Namespace
