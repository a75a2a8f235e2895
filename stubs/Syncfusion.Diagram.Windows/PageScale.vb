' Stand-in for Syncfusion.Windows.Forms.Diagram.PageScale: the scale of the model's page.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class PageScale
        Public Property DisplayName As String
        Public Property Width As Single = 1
        Public Property Height As Single = 1
    End Class
End Namespace
