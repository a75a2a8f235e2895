' Stand-in for DevComponents.DotNetBar.Controls.ReflectionImage: a picture box that shows its image (the reflection under it is not drawn).
Namespace DevComponents.DotNetBar.Controls
    Public Class ReflectionImage
        Inherits System.Windows.Forms.PictureBox

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle

        Public Sub New()
            Me.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        End Sub
    End Class
End Namespace
