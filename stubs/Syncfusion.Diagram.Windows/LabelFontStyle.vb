' Stand-in for Syncfusion.Windows.Forms.Diagram.LabelFontStyle: the font of a label (family, size, bold).
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class LabelFontStyle
        Public Property Family As String = "Arial"
        Public Property Size As Single = 8
        Public Property Bold As Boolean
        Public Property Italic As Boolean

        Public Function CreateFont() As System.Drawing.Font
            Dim st As System.Drawing.FontStyle = If(Bold, System.Drawing.FontStyle.Bold, System.Drawing.FontStyle.Regular) Or If(Italic, System.Drawing.FontStyle.Italic, System.Drawing.FontStyle.Regular)
            Return New System.Drawing.Font(Family, Size, st)
        End Function
    End Class
End Namespace
