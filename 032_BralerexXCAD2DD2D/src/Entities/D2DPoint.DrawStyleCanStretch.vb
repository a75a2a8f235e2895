Namespace Entities
    Partial Public Class D2DPoint
        ''' <summary>
        ''' How a point marker is drawn: a small square or a small circle.
        ''' </summary>
        Public Enum DrawStyleEnum As Byte
            Rectangle = 0
            Circle = 1
            ' named by part 016 (IG)
            Full = 2
        End Enum

        Private mX As Single
        Private mY As Single
        Private mDrawStyle As DrawStyleEnum
        Private mDrawingWhenNotSelected As Boolean
        Private mCanRotate As Boolean
        Private mCanStretchNord As Boolean
        Private mCanStretchEst As Boolean
        Private mCanStretchSud As Boolean
        Private mCanStretchOvest As Boolean
        Private mCanStretchNordOvest As Boolean
        Private mCanStretchNordEst As Boolean
        Private mCanStretchSudOvest As Boolean
        Private mCanStretchSudEst As Boolean
        Private mCanDeformingHorizontal As Boolean
        Private mCanDeformingVertical As Boolean
    End Class
End Namespace
