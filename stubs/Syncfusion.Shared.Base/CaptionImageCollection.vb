' Stand-in for Syncfusion.Windows.Forms.CaptionImageCollection: a MetroForm's caption images, found by name.
Namespace Syncfusion.Windows.Forms
    Public Class CaptionImageCollection
        Inherits System.Collections.ObjectModel.Collection(Of CaptionImage)

        Public Function FindByName(name As String) As CaptionImage
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function
    End Class
End Namespace
