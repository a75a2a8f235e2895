' Stand-in for DevComponents.DotNetBar.Controls.TextBoxX: a Windows Forms TextBox.
Namespace DevComponents.DotNetBar.Controls
    Public Class TextBoxX
        Inherits System.Windows.Forms.TextBox
    End Class
End Namespace
