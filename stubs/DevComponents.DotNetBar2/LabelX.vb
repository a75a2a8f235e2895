' Stand-in for DevComponents.DotNetBar.LabelX: a Windows Forms Label.
Namespace DevComponents.DotNetBar
    Public Class LabelX
        Inherits System.Windows.Forms.Label

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
    End Class
End Namespace
