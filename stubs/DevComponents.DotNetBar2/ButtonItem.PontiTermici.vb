' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): the picture shown while the button is pressed, and the
' name of its option group (kept only).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Property PressedImage As System.Drawing.Image
        Public Property OptionGroup As String = ""
        ' Kept as set: the fixed size of an image button, whether a click closes its popup, italic text.
        Public Property FixedSize As System.Drawing.Size
        Public Property AutoCollapseOnClick As Boolean = True
        Public Property FontItalic As Boolean
    End Class
End Namespace
