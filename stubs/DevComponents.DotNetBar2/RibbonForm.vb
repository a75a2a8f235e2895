' Stand-in for DevComponents.DotNetBar.RibbonForm: the window of a program with a ribbon, a Form.
Namespace DevComponents.DotNetBar
    Public Class RibbonForm
        Inherits System.Windows.Forms.Form
    End Class
End Namespace
