' Stand-in for WW.Cad.Model.Entities.DxfVertex2D: a vertex of a 2D polyline, with the bulge to the next one.
Namespace WW.Cad.Model.Entities
    Public Class DxfVertex2D
        Public Property Position As WW.Math.Point2D
        Public Property Bulge As Double
        Public Property Layer As WW.Cad.Model.Tables.DxfLayer

        Public Property X As Double
            Get
                Return Position.X
            End Get
            Set(value As Double)
                Position = New WW.Math.Point2D(value, Position.Y)
            End Set
        End Property

        Public Property Y As Double
            Get
                Return Position.Y
            End Get
            Set(value As Double)
                Position = New WW.Math.Point2D(Position.X, value)
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Sub New(position As WW.Math.Point2D)
            Me.Position = position
        End Sub

        Public Sub New(x As Double, y As Double)
            Position = New WW.Math.Point2D(x, y)
        End Sub
    End Class
End Namespace
