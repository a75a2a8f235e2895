' Stand-in for Syncfusion.DocIO.DLS.Tab: a tab stop.
Namespace Syncfusion.DocIO.DLS
    Public Class Tab
        Public Property Position As Single
        Public Property Justification As TabJustification
        Public Property TabLeader As TabLeader
    End Class
End Namespace
