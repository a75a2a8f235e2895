' Stand-in for DevComponents.DotNetBar.Controls.TextBoxX: a Windows Forms TextBox.
Namespace DevComponents.DotNetBar.Controls
    Public Class TextBoxX
        Inherits System.Windows.Forms.TextBox

        Public ReadOnly Property Border As New DevComponents.DotNetBar.ElementStyle()
        Public Property PreventEnterBeep As Boolean
    End Class
End Namespace
