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
            Return New Borders With {.Top = Top.Clone(), .Bottom = Bottom.Clone(), .Left = Left.Clone(), .Right = Right.Clone(), .Horizontal = Horizontal.Clone(), .Vertical = Vertical.Clone()}
        End Function

        ''' <summary>The inner lines of a table (between rows, between columns).</summary>
        Public Property Horizontal As New Border()
        Public Property Vertical As New Border()

        ''' <summary>Line width of the four outer borders.</summary>
        Public Property LineWidth As Single
            Get
                Return Top.LineWidth
            End Get
            Set(value As Single)
                Top.LineWidth = value : Bottom.LineWidth = value : Left.LineWidth = value : Right.LineWidth = value
            End Set
        End Property
    End Class
End Namespace
