' Stand-in for Syncfusion.DocIO.DLS.PageNumberStyle: page number formats.
Namespace Syncfusion.DocIO.DLS
    Public Enum PageNumberStyle
        Arabic = 0
        RomanUpper = 1
        RomanLower = 2
        LetterUpper = 3
        LetterLower = 4
    End Enum
End Namespace
