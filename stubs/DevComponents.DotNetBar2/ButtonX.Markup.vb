' Stand-in for DevComponents.DotNetBar.ButtonX (continued): EnableMarkup, whether the text is read as DotNetBar markup (kept as set; the stand-in shows the text as it is).
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property EnableMarkup As Boolean = True
    End Class
End Namespace
