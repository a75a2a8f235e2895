' Stand-in for DevComponents.DotNetBar.PanelEx: a Windows Forms Panel with its style settings.
Namespace DevComponents.DotNetBar
    Public Class PanelEx
        Inherits System.Windows.Forms.Panel

        Public ReadOnly Property Style As New ItemStyle
        Public ReadOnly Property StyleMouseDown As New ItemStyle
        Public ReadOnly Property StyleMouseOver As New ItemStyle
        Public Property CanvasColor As System.Drawing.Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As System.Drawing.Color
    End Class
End Namespace
