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

        ''' <summary>The font the name, size, bold and italic make; setting it sets them.</summary>
        Public Property Font As System.Drawing.Font
            Get
                Dim st = If(Bold, System.Drawing.FontStyle.Bold, System.Drawing.FontStyle.Regular) Or If(Italic, System.Drawing.FontStyle.Italic, System.Drawing.FontStyle.Regular)
                Return New System.Drawing.Font(If(FontName, "Calibri"), If(FontSize > 0, FontSize, 11.0F), st)
            End Get
            Set(value As System.Drawing.Font)
                FontName = value.Name
                FontSize = value.SizeInPoints
                Bold = value.Bold
                Italic = value.Italic
            End Set
        End Property
    End Class
End Namespace
