' Stand-in for the text colour of a DevComponents SuperTabItem in one state.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemTextColor
        Public Property Text As System.Drawing.Color
    End Class
End Namespace
