' Stand-in for Syncfusion.DocIO.DLS.Borders: the four borders of a cell; BorderType sets all four.
Namespace Syncfusion.DocIO.DLS
    Public Class Borders
        Public Property Top As New Border()
        Public Property Bottom As New Border()
        Public Property Left As New Border()
        Public Property Right As New Border()

        Public Property BorderType As BorderStyle
            Get
                Return Top.BorderType
            End Get
            Set(value As BorderStyle)
                Top.BorderType = value : Bottom.BorderType = value : Left.BorderType = value : Right.BorderType = value
            End Set
        End Property

        Public Property Color As System.Drawing.Color
            Get
                Return Top.Color
            End Get
            Set(value As System.Drawing.Color)
                Top.Color = value : Bottom.Color = value : Left.Color = value : Right.Color = value
            End Set
        End Property

        Public Function Clone() As Borders
            Return New Borders With {.Top = Top.Clone(), .Bottom = Bottom.Clone(), .Left = Left.Clone(), .Right = Right.Clone()}
        End Function
    End Class
End Namespace
