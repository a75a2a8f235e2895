' Stand-in for Syncfusion.DocIO.DLS.WCharacterFormat: font, size, weight and colour of text; Nothing/empty means "as the style says".
Namespace Syncfusion.DocIO.DLS
    Public Class WCharacterFormat
        Public Property TextColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property FontName As String
        Public Property FontSize As Single
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean

        Public Function Clone() As WCharacterFormat
            Return CType(MemberwiseClone(), WCharacterFormat)
        End Function
    End Class
End Namespace
