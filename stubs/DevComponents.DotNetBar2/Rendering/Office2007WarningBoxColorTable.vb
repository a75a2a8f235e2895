' Stand-in for DevComponents.DotNetBar.Rendering.Office2007WarningBoxColorTable: the colours of a warning box.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007WarningBoxColorTable
        Public Property BackColor As System.Drawing.Color
        Public Property WarningBackColor1 As System.Drawing.Color
        Public Property WarningBackColor2 As System.Drawing.Color
    End Class
End Namespace
