' Stand-in for TXTextControl.SectionFormat: page layout of a section.
Namespace TXTextControl
    Public Class SectionFormat
        Public Property Landscape As Boolean
        Public Property PageMargins As New PageMargins()
    End Class
End Namespace
