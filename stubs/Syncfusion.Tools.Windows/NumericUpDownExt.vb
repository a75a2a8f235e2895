' Stand-in for Syncfusion.Windows.Forms.Tools.NumericUpDownExt: a NumericUpDown with the look properties its designers set.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class NumericUpDownExt
        Inherits System.Windows.Forms.NumericUpDown

        Public Sub New()
            ' the text box first, so that it fills what the spin buttons leave (else a right-aligned value stands under them)
            Controls.SetChildIndex(Controls.OfType(Of System.Windows.Forms.TextBox)().First(), 0)
        End Sub

        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property BorderColor As System.Drawing.Color
        Public Property ThemeName As String
        Public Property VisualStyle As Syncfusion.Windows.Forms.VisualStyle
    End Class
End Namespace
