' Stand-in for TXTextControl.SaveSettings: options of a save (none is needed by the callers).
Namespace TXTextControl
    Public Class SaveSettings
        ' named by part 028 (solar): the page of the saved document
        Public Property PageMargins As PageMargins
        Public Property PageSize As System.Drawing.SizeF
    End Class
End Namespace
