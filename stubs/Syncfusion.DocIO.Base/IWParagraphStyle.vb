' Stand-in for Syncfusion.DocIO.DLS.IWParagraphStyle: a paragraph style.
Namespace Syncfusion.DocIO.DLS
    Public Interface IWParagraphStyle
        Property Name As String
        ReadOnly Property CharacterFormat As WCharacterFormat
    End Interface
End Namespace
