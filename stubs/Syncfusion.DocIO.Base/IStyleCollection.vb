' Stand-in for Syncfusion.DocIO.DLS.IStyleCollection: the styles of a document, walked by index.
Namespace Syncfusion.DocIO.DLS
    Public Interface IStyleCollection
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(index As Integer) As Style
    End Interface
End Namespace
