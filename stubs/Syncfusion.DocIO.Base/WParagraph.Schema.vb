' Stand-in for Syncfusion.DocIO.DLS.WParagraph (continued): pictures, and applying a style through IWParagraph.
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WParagraph
        Public Function AppendPicture(image As System.Drawing.Image) As WPicture Implements IWParagraph.AppendPicture
            Dim pic As New WPicture(image)
            Items.Add(pic)
            Return pic
        End Function

        Private Sub IWParagraph_ApplyStyle(styleName As String) Implements IWParagraph.ApplyStyle
            ApplyStyle(styleName)
        End Sub
    End Class
End Namespace
