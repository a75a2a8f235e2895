' Stand-in for DevComponents.DotNetBar.ButtonX: a Windows Forms Button.
Namespace DevComponents.DotNetBar
    Public Class ButtonX
        Inherits System.Windows.Forms.Button
    End Class
End Namespace
