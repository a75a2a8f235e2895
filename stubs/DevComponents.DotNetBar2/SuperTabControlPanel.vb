' Stand-in for DevComponents.DotNetBar.SuperTabControlPanel: the panel a SuperTabItem shows.
Namespace DevComponents.DotNetBar
    Public Class SuperTabControlPanel
        Inherits System.Windows.Forms.Panel

        Public Property TabItem As SuperTabItem
        Public Property BackgroundImagePosition As eStyleBackgroundImage
    End Class
End Namespace
