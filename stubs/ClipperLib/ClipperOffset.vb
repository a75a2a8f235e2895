' Stands in for ClipperLib.ClipperOffset (Clipper v6): grows or shrinks the added paths by a delta, done by Clipper2.
Namespace ClipperLib
    Public Class ClipperOffset
        Private ReadOnly co As Clipper2Lib.ClipperOffset

        Public Sub New(Optional miterLimit As Double = 2.0, Optional arcTolerance As Double = 0.25)
            co = New Clipper2Lib.ClipperOffset(miterLimit, arcTolerance)
        End Sub

        Public Property MiterLimit As Double
            Get
                Return co.MiterLimit
            End Get
            Set(value As Double)
                co.MiterLimit = value
            End Set
        End Property

        Public Sub AddPath(path As List(Of IntPoint), joinType As JoinType, endType As EndType)
            Dim jt As Clipper2Lib.JoinType
            Select Case joinType
                Case JoinType.jtRound : jt = Clipper2Lib.JoinType.Round
                Case JoinType.jtSquare : jt = Clipper2Lib.JoinType.Square
                Case Else : jt = Clipper2Lib.JoinType.Miter
            End Select
            co.AddPath(Clipper.ToPath64(path), jt, CType(endType, Clipper2Lib.EndType))
        End Sub

        ''' <summary>Replaces solution with the added paths offset by delta (negative shrinks closed polygons).</summary>
        Public Sub Execute(ByRef solution As List(Of List(Of IntPoint)), delta As Double)
            Dim result As New Clipper2Lib.Paths64
            co.Execute(delta, result)
            ' Clipper2 hands back a small delta's paths as added; a union on every result gives each the same vertex order.
            solution = Clipper.ToPaths(Clipper2Lib.Clipper.Union(result, Clipper2Lib.FillRule.NonZero))
        End Sub
    End Class
End Namespace
