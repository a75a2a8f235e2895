' Stand-in for Syncfusion.DocIO.DLS.WordDocument (continued): EnsureMinimal, which gives an empty document one section with one paragraph.
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WordDocument
        Public Sub EnsureMinimal()
            If Sections.Count = 0 Then AddSection()
            If LastSection.Body.LastParagraph Is Nothing Then LastSection.AddParagraph()
        End Sub
    End Class
End Namespace
