' Stand-in for DevComponents.DotNetBar.ItemContainer (continued): spacing, sizes, alignment and title
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        Public Property ItemSpacing As Integer
        Public Property MinimumSize As System.Drawing.Size
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
        Public Property TitleText As String
        Public Property MultiLine As Boolean
        Public Property FixedSize As System.Drawing.Size
    End Class
End Namespace
