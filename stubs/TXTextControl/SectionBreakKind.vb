' Stand-in for TXTextControl.SectionBreakKind: where a new section starts.
Namespace TXTextControl
    Public Enum SectionBreakKind
        BeginAtNewPage = 1
        BeginAtNewLine = 2
        NextPage = BeginAtNewPage
        BeginOnNewPage = BeginAtNewPage
    End Enum
End Namespace
