' Stand-in for Syncfusion.Windows.Forms.Grid.GridFontInfo: the font of a cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridFontInfo
        Public Property Facename As String
        Public Property Size As Single
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean
        Public Property Strikeout As Boolean
        Public Property Unit As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Point

        Public Sub New()
        End Sub

        Public Sub New(font As System.Drawing.Font)
            Facename = font.Name
            Size = font.Size
            Bold = font.Bold
            Italic = font.Italic
            Underline = font.Underline
        End Sub

        Public ReadOnly Property GdipFont As System.Drawing.Font
            Get
                Dim st As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
                If Bold Then st = st Or System.Drawing.FontStyle.Bold
                If Italic Then st = st Or System.Drawing.FontStyle.Italic
                If Underline Then st = st Or System.Drawing.FontStyle.Underline
                If Strikeout Then st = st Or System.Drawing.FontStyle.Strikeout
                Return New System.Drawing.Font(If(Facename, System.Drawing.SystemFonts.DefaultFont.Name), If(Size > 0, Size, 8.25F), st, Unit)
            End Get
        End Property
    End Class
End Namespace
