' Stand-in for Syncfusion.DocIO.DLS.IWSection: a section as its callers see it (add a paragraph or a table, page setup).
Namespace Syncfusion.DocIO.DLS
    Public Interface IWSection
        Inherits IEntity
        ReadOnly Property PageSetup As WPageSetup
        Function AddParagraph() As IWParagraph
        Function AddTable() As IWTable
    End Interface
End Namespace
