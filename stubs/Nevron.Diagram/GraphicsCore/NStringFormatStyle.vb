' Stand-in for Nevron.GraphicsCore.NStringFormatStyle: text format and alignment.
Namespace Nevron.GraphicsCore
    Public Class NStringFormatStyle
        Public ReadOnly Property FormatType As StringFormatType
        Public ReadOnly Property HorzAlign As HorzAlign
        Public ReadOnly Property VertAlign As VertAlign

        Public Sub New(formatType As StringFormatType, horzAlign As HorzAlign, vertAlign As VertAlign)
            Me.FormatType = formatType
            Me.HorzAlign = horzAlign
            Me.VertAlign = vertAlign
        End Sub
    End Class
End Namespace
