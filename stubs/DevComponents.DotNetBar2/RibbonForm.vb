' Stand-in for DevComponents.DotNetBar.RibbonForm: the window of a program with a ribbon, a Form.
Namespace DevComponents.DotNetBar
    Public Class RibbonForm
        Inherits System.Windows.Forms.Form
        ' The look of the ribbon window's frame (corner rounding, glass), kept as set.
        Public Property BottomLeftCornerSize As Integer
        Public Property BottomRightCornerSize As Integer
        Public Property TopLeftCornerSize As Integer
        Public Property TopRightCornerSize As Integer
        Public Property EnableGlass As Boolean
        Public Property FlattenMDIBorder As Boolean = True
    End Class
End Namespace
