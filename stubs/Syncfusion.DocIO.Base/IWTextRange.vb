' Stand-in for Syncfusion.DocIO.DLS.IWTextRange: a run of text with its character format.
Namespace Syncfusion.DocIO.DLS
    Public Interface IWTextRange
        Property Text As String
        ReadOnly Property CharacterFormat As WCharacterFormat
    End Interface
End Namespace
