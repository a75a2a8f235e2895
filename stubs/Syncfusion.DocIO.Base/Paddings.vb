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

        ''' <summary>The four margins at once (reads Left).</summary>
        Public Property All As Single
            Get
                Return Left
            End Get
            Set(value As Single)
                Left = value : Right = value : Top = value : Bottom = value
            End Set
        End Property
    End Class
End Namespace
