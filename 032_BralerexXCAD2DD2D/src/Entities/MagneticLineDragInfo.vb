' DesignPattern subtype that forwards three pens and three brushes, for normal, selected and ghost
' states, to its base and adds a magnetic line type.
Namespace Entities

    Public Class MagneticLineDragInfo
        Inherits DesignPattern

        Public Property LineType As Common.nmMagneticLineType

        Public Sub New(piNormalPen As Pen, piSelectedPen As Pen, piGhostPen As Pen, piNormalFiller As Brush, piSelectedFiller As Brush, piGhostFiller As Brush, piLineType As Common.nmMagneticLineType)
            MyBase.New(piNormalPen, piSelectedPen, piGhostPen, piNormalFiller, piSelectedFiller, piGhostFiller)
            LineType = piLineType
        End Sub
    End Class
End Namespace
