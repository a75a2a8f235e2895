' Stand-in for Nevron.GraphicsCore.NTextStyle: the font and layout of a shape's text.
Namespace Nevron.GraphicsCore
    Public Class NTextStyle
        Public ReadOnly Property Font As Font
        Public Property StringFormatStyle As NStringFormatStyle

        Public Sub New(font As Font)
            Me.Font = font
        End Sub
    End Class
End Namespace
