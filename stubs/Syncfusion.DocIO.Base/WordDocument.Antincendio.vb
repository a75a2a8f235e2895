' Stand-in for Syncfusion.DocIO.DLS.WordDocument (continued): a document used in a Using block is closed at its end.
Namespace Syncfusion.DocIO.DLS
    Partial Public Class WordDocument
        Implements IDisposable

        Private Sub DisposeDocumento() Implements IDisposable.Dispose
            Dispose()
        End Sub
    End Class
End Namespace
