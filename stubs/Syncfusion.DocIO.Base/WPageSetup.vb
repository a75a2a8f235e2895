' Stand-in for Syncfusion.DocIO.DLS.WPageSetup: page numbering of a section.
Namespace Syncfusion.DocIO.DLS
    Public Class WPageSetup
        Public Property PageStartingNumber As Integer = 1
        Public Property Margins As New Paddings()
        Public Property RestartPageNumbering As Boolean
        Public Property PageNumberStyle As PageNumberStyle
        Public Property Orientation As PageOrientation
        ''' <summary>The rest of the section's page properties as read from a .docx (size, margins), written back unchanged.</summary>
        Friend Property RawSectionProperties As String

        ''' <summary>The section the page setup belongs to (where InsertPageNumbers writes).</summary>
        Friend Property Section As WSection

        ''' <summary>Adds a paragraph with the PAGE field to the section's header (topOfPage) or footer, aligned as asked.</summary>
        Public Sub InsertPageNumbers(topOfPage As Boolean, alignment As PageNumberAlignment)
            If Section Is Nothing Then Exit Sub
            Dim body As HeaderFooter = If(topOfPage, Section.HeadersFooters.Header, Section.HeadersFooters.Footer)
            Dim p = body.AddParagraph()
            p.ParagraphFormat.HorizontalAlignment = If(alignment = PageNumberAlignment.Center, HorizontalAlignment.Center, If(alignment = PageNumberAlignment.Right, HorizontalAlignment.Right, HorizontalAlignment.Left))
            p.AppendField("", Syncfusion.DocIO.FieldType.FieldPage)
        End Sub
    End Class
End Namespace
