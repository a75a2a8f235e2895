' Stand-in for Syncfusion.DocIO.DLS.WHeadersFooters: a section's header and footer.
Namespace Syncfusion.DocIO.DLS
    Public Class WHeadersFooters
        Public Property Header As New HeaderFooter()
        Public Property Footer As New HeaderFooter()

        Friend Sub SetOwner(s As WSection)
            Header.Owner = s
            Footer.Owner = s
        End Sub
    End Class
End Namespace
