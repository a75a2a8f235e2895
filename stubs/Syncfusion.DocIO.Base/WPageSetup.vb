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
    End Class
End Namespace
