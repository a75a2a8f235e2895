' Stand-in for DevComponents.DotNetBar.Controls.RichTextBoxEx: a Windows Forms RichTextBox with the styled border's settings.
Namespace DevComponents.DotNetBar.Controls
    Public Class RichTextBoxEx
        Inherits System.Windows.Forms.RichTextBox

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
    End Class
End Namespace
