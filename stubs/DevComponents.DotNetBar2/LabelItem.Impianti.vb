' Stand-in for DevComponents.DotNetBar.LabelItem (continued): colours, border, padding and image
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Public Property PaddingBottom As Integer
        Public Property FontBold As Boolean
        Public Property BackColor As System.Drawing.Color
        Public Property ForeColor As System.Drawing.Color
        Public Property Stretch As Boolean
        Public Property CanCustomize As Boolean
        Public Property BorderType As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property Image As System.Drawing.Image
        Public Property ImageTextSpacing As Integer
    End Class
End Namespace
