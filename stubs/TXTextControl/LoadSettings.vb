' Stand-in for TXTextControl.LoadSettings: options of a load.
Namespace TXTextControl
    Public Class LoadSettings
        Public Property ApplicationFieldFormat As ApplicationFieldFormat = ApplicationFieldFormat.All
        ''' <summary>The document's page margins after the load (in 1/100 inch, as PageMargins).</summary>
        Public Property PageMargins As PageMargins
        Public Property LoadImages As Boolean
        Public Property PageSize As System.Drawing.SizeF
    End Class
End Namespace
