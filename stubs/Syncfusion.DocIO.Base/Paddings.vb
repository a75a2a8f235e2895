' Stand-in for Syncfusion.DocIO.DLS.Paddings: cell margins in points (negative: the table's default).
Namespace Syncfusion.DocIO.DLS
    Public Class Paddings
        Public Property Left As Single = -1
        Public Property Right As Single = -1
        Public Property Top As Single = -1
        Public Property Bottom As Single = -1

        Public Function Clone() As Paddings
            Return CType(MemberwiseClone(), Paddings)
        End Function
    End Class
End Namespace
