' Stand-in for TXTextControl.HeaderFooterType: header and footer kinds.
Namespace TXTextControl
    <Flags> Public Enum HeaderFooterType
        Header = 1
        Footer = 2
        HeaderAndFooter = 3
        FirstPageHeader = 4
        FirstPageFooter = 8
        Even = 16
        FirstPage = 32
        ' named by part 021: every footer (the plain and the first page's)
        FooterAll = Footer Or FirstPageFooter
    End Enum
End Namespace
