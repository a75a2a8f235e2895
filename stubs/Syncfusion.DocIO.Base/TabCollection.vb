' Stand-in for Syncfusion.DocIO.DLS.TabCollection: the tab stops of a paragraph.
Namespace Syncfusion.DocIO.DLS
    Public Class TabCollection
        Inherits List(Of Tab)

        Public Function AddTab(position As Single, justification As TabJustification, leader As TabLeader) As Tab
            Dim t As New Tab With {.Position = position, .Justification = justification, .TabLeader = leader}
            Add(t)
            Return t
        End Function
    End Class
End Namespace
