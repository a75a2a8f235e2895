' Stand-in for Syncfusion.DocIO.DLS.WCharacterStyle: a named character style (its character format).
Namespace Syncfusion.DocIO.DLS
    Public Class WCharacterStyle
        Inherits Style

        Public Sub New(doc As WordDocument)
        End Sub
    End Class
End Namespace
