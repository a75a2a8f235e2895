' Stand-in for Nevron.GraphicsCore.NSize: a width and a height.
Namespace Nevron.GraphicsCore
    Public Structure NSize
        Public Width As Single
        Public Height As Single

        Public Sub New(width As Single, height As Single)
            Me.Width = width
            Me.Height = height
        End Sub
    End Structure
End Namespace
