' Stand-in for DevComponents.DotNetBar.RibbonForm: the window that hosts a ribbon, a plain Form.
Namespace DevComponents.DotNetBar
    Public Class RibbonForm
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
