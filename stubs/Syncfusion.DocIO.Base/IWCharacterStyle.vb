' Stand-in for Syncfusion.DocIO.DLS.IWCharacterStyle: a character style.
Namespace Syncfusion.DocIO.DLS
    Public Interface IWCharacterStyle
        Property Name As String
        ReadOnly Property CharacterFormat As WCharacterFormat
    End Interface
End Namespace
