' Stand-in for Nevron.Diagram.NDynamicPort: a port at a fixed fraction of its shape's bounds, moving with the shape, keeping the shapes plugged into it.
Namespace Nevron.Diagram
    Public Class NDynamicPort
        Inherits NShapePoint
        Private ReadOnly mFractionX As Single
        Private ReadOnly mFractionY As Single
        Friend ReadOnly Shape As NShape
        Friend ReadOnly Plugs As New List(Of NShape)

        Public Sub New(shape As NShape, fractionX As Single, fractionY As Single)
            Me.Shape = shape
            mFractionX = fractionX
            mFractionY = fractionY
        End Sub

        Public Overrides ReadOnly Property Location As GraphicsCore.NPointF
            Get
                Dim b As RectangleF = Shape.Bounds
                Return New GraphicsCore.NPointF(b.X + mFractionX * b.Width, b.Y + mFractionY * b.Height)
            End Get
        End Property
    End Class
End Namespace
