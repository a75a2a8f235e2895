' Stand-in for DevComponents.DotNetBar.RibbonPanel: a panel that holds ribbon bars.
Namespace DevComponents.DotNetBar
    Public Class RibbonPanel
        Inherits System.Windows.Forms.Panel

        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property StretchLastRibbonBar As Boolean
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle
    End Class
End Namespace
