' Stand-in for DevComponents.DotNetBar.CheckBoxItem: a check box of a bar, with an image per state.
Namespace DevComponents.DotNetBar
    Public Class CheckBoxItem
        Inherits BaseItem

        Public Property Checked As Boolean
        Public Property CheckBoxImageChecked As System.Drawing.Image
        Public Property CheckBoxImageUnChecked As System.Drawing.Image
    End Class
End Namespace
