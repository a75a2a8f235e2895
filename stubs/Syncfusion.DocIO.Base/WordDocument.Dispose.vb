' Stand-in for Syncfusion.DocIO.DLS.WordDocument (continued): releasing the document, as Close does
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WordDocument
        Public Sub Dispose()
            Close()
        End Sub
    End Class
End Namespace
