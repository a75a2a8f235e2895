' Stands in for ClipperLib.IntPoint (Clipper v6): a point on the integer grid; equal when X and Y are equal.
Namespace ClipperLib
    Public Structure IntPoint
        Public X As Long
        Public Y As Long

        Public Sub New(x As Long, y As Long)
            Me.X = x
            Me.Y = y
        End Sub

        Public Sub New(x As Double, y As Double)
            Me.X = CLng(Math.Round(x))
            Me.Y = CLng(Math.Round(y))
        End Sub

        Friend Function ToPoint64() As Clipper2Lib.Point64
            Return New Clipper2Lib.Point64(X, Y)
        End Function
    End Structure
End Namespace
