' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): the picture shown while the button is pressed, and the
' name of its option group (kept only).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Property PressedImage As System.Drawing.Image
        Public Property OptionGroup As String = ""
    End Class
End Namespace
