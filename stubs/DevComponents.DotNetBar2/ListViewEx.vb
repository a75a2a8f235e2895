' Stand-in for DevComponents.DotNetBar.Controls.ListViewEx: a Windows Forms ListView.
Namespace DevComponents.DotNetBar.Controls
    Public Class ListViewEx
        Inherits System.Windows.Forms.ListView

        Public Property ColumnHeaderFont As System.Drawing.Font

        Public ReadOnly Property Border As New ElementStyle
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property FocusCuesEnabled As Boolean
    End Class
End Namespace
