' Stand-in for Syncfusion.Windows.Forms.Diagram.PageSize: the size of the model's page.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class PageSize
        Public Sub New()
        End Sub

        Public Sub New(ByVal width As Single, ByVal height As Single)
            Me.Width = width
            Me.Height = height
        End Sub

        Public Property Width As Single
        Public Property Height As Single
    End Class
End Namespace
