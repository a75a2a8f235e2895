' Axis-aligned bounding box stored as a Top corner holding the minimum X and Y and a Bottom corner
' holding the maximum. A box can be filled from a GDI+ Region measured against a Graphics, or from
' a set of points. It can also be grown to cover another box, or copied. Every method catches any
' failure and throws a plain Exception whose message starts with the class and method name, so the
' original exception type is not preserved.
Imports Bralerex.XCAD2D.D2D.Entities

Namespace Entities

    Public Class D2DBounds
        Implements System.ICloneable
        Private mTopX, mTopY As Single
        Private mBottomX, mBottomY As Single

        Public Property TopX() As Single
            Get
                Return mTopX
            End Get
            Set(ByVal Value As Single)
                mTopX = Value
            End Set
        End Property
        Public Property TopY() As Single
            Get
                Return mTopY
            End Get
            Set(ByVal Value As Single)
                mTopY = Value
            End Set
        End Property
        Public Property BottomX() As Single
            Get
                Return mBottomX
            End Get
            Set(ByVal Value As Single)
                mBottomX = Value
            End Set
        End Property
        Public Property BottomY() As Single
            Get
                Return mBottomY
            End Get
            Set(ByVal Value As Single)
                mBottomY = Value
            End Set
        End Property

        ''' <summary>
        ''' Grows this box to cover piBounds and never shrinks it: (0,0)-(10,10) united with
        ''' (-5,2)-(4,20) becomes (-5,0)-(10,20). A Nothing argument ends in the wrapped exception.
        ''' </summary>
        Public Sub Union(ByVal piBounds As D2DBounds)
            Try
                If piBounds.mTopX < mTopX Then mTopX = piBounds.mTopX
                If piBounds.mTopY < mTopY Then mTopY = piBounds.mTopY
                If piBounds.mBottomX > mBottomX Then mBottomX = piBounds.mBottomX
                If piBounds.mBottomY > mBottomY Then mBottomY = piBounds.mBottomY
            Catch ex As Exception
                Throw New Exception("D2DBounds.Union: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Fills an existing poBound from the region's bounds in piGraphics' coordinates; poBound
        ''' is only written through, never replaced, so it must not be Nothing. Bottom is X plus
        ''' width, so a rectangle at (2,3) sized 4x5 gives (2,3)-(6,8).
        ''' </summary>
        Public Shared Sub SetBound(ByRef poBound As D2DBounds, ByVal piRegion As Region, ByVal piGraphics As Graphics)
            Try
                Dim Rect As RectangleF
                Rect = piRegion.GetBounds(piGraphics)
                poBound.TopX = Rect.X
                poBound.TopY = Rect.Y
                poBound.BottomX = Rect.X + Rect.Width
                poBound.BottomY = Rect.Y + Rect.Height
            Catch ex As Exception
                Throw New Exception("D2DBounds.SetBound: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Fits poBound to the given points: the first point sets both corners, and later ones only
        ''' extend them.
        ''' </summary>
        Public Shared Sub SetRealBound(ByRef poBound As D2DBounds, ByVal ParamArray piPoints() As D2DPoint)
            Try
                Dim i As Integer
                ' With no points the loop does nothing, leaving poBound's earlier coordinates,
                ' which the checks below may still widen.
                For i = 0 To piPoints.Length - 1
                    If i = 0 Then
                        poBound.BottomX = piPoints(i).X
                        poBound.BottomY = piPoints(i).Y
                        poBound.TopX = piPoints(i).X
                        poBound.TopY = piPoints(i).Y
                    Else
                        If piPoints(i).X > poBound.BottomX Then poBound.BottomX = piPoints(i).X
                        If piPoints(i).X < poBound.TopX Then poBound.TopX = piPoints(i).X
                        If piPoints(i).Y > poBound.BottomY Then poBound.BottomY = piPoints(i).Y
                        If piPoints(i).Y < poBound.TopY Then poBound.TopY = piPoints(i).Y
                    End If
                Next
                ' A box with no width or height is widened by 1 on each side of that axis, so
                ' points (5,3) and (5,8) give X from 4 to 6 and Y from 3 to 8.
                If Common.IsEquals(poBound.TopX, poBound.BottomX) Then
                    poBound.TopX = poBound.TopX - 1
                    poBound.BottomX = poBound.BottomX + 1
                End If
                If Common.IsEquals(poBound.TopY, poBound.BottomY) Then
                    poBound.TopY = poBound.TopY - 1
                    poBound.BottomY = poBound.BottomY + 1
                End If
            Catch ex As Exception
                Throw New Exception("D2DBounds.SetRealBound: " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new, independent box with the same four coordinates; changing one afterward
        ''' does not affect the other.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Try
                Dim objClone As New D2DBounds
                objClone.BottomX = Me.mBottomX
                objClone.BottomY = Me.mBottomY
                objClone.TopX = Me.mTopX
                objClone.TopY = Me.mTopY
                Return (objClone)
            Catch ex As Exception
                Throw New Exception("D2DBounds.Clone: " & ex.Message)
            End Try
        End Function
    End Class
End Namespace
