' Stand-in for TXTextControl.SectionFormat: page layout of a section.
Namespace TXTextControl
    Public Class SectionFormat
        Public Property Landscape As Boolean
        Public Property PageMargins As New PageMargins()
        ' Page size in hundredths of an inch, as the margins (A4 by default).
        Public Property PageSize As New System.Drawing.SizeF(827, 1169)
    End Class
End Namespace
