' Stand-in for Syncfusion.DocIO.DLS.SectionBreakCode: how a section starts.
Namespace Syncfusion.DocIO.DLS
    Public Enum SectionBreakCode
        NoBreak = 0
        NewColumn = 1
        NewPage = 2
        EvenPage = 3
        Oddpage = 4
    End Enum
End Namespace
