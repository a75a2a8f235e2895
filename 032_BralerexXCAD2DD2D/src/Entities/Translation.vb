' Moves a D2DPoint by the transformation's DeltaX and DeltaY, and Revert applies the negated
' offsets. Each call resets the shared matrix, builds a snapped translation and passes the point
' through the one-element mTempPoint buffer before copying X and Y back. Points whose CanDoAction
' rejects the action type are left untouched.
Imports Bralerex.XCAD2D.Common
Namespace Entities
Public Class Translation
    Inherits BaseTransformation
#Region "Properties"
    Private mCurrentSnapArgs As SnapArgs
    Public Property CurrentSnapArgs() As SnapArgs
        Get
            Return mCurrentSnapArgs
        End Get
        Set(ByVal value As SnapArgs)
            mCurrentSnapArgs = value
        End Set
    End Property
    Private mDeformingFree As Boolean
    Public Property DeformingFree() As Boolean
        Get
            Return mDeformingFree
        End Get
        Set(ByVal value As Boolean)
            mDeformingFree = value
        End Set
    End Property
    ''' <summary>
    ''' Copies the vector and start point from an existing transformation, so this one works with
    ''' the same offsets. The snap settings and free-deform flag stay as given unless the properties
    ''' are set again.
    ''' </summary>
    Public Sub New(ByVal piBaseTransformation As BaseTransformation, _
                ByVal piActionType As Common.nmDesigner2DStatus, ByVal piDeformingFree As Boolean, ByVal piSnapArgs As SnapArgs)

        mVettore = piBaseTransformation.PointVettore
        mStartPoint = piBaseTransformation.StartPoint
        mActionType = piActionType
        mDeformingFree = piDeformingFree
        mCurrentSnapArgs = piSnapArgs

    End Sub
#End Region
#Region "Metodi"
    Public Overrides Sub Apply(ByRef piPoint As D2DPoint)

        Try
            If piPoint.CanDoAction(mActionType) Then
                ' The matrix is reset first so a translation from an earlier point is not added on
                ' top of this one.
                mCalculateMatrix.Reset()
                Dim CurrentDeltaX As Single = DeltaX
                Dim CurrentDeltaY As Single = DeltaY
                ' Unless deformation is free, a Deforming action zeroes each axis the point cannot
                ' deform along. Example: DeltaX 10 and DeltaY 5 on a point with
                ' CanDeformingHorizontal False give offsets 0 and 5 before snapping.
                If mDeformingFree = False Then
                    If mActionType = nmDesigner2DStatus.Deforming And piPoint.CanDeformingHorizontal = False Then
                        CurrentDeltaX = 0
                    End If
                    If mActionType = nmDesigner2DStatus.Deforming And piPoint.CanDeformingVertical = False Then
                        CurrentDeltaY = 0
                    End If
                End If

                ' Snapping is applied after the axis lock, so a zeroed axis reaches the snap
                ' function as 0.
                mCalculateMatrix.Translate(Common.ApplyHorizontalSnap(CurrentDeltaX, mCurrentSnapArgs), Common.ApplyVerticalSnap(CurrentDeltaY, mCurrentSnapArgs))
                mTempPoint(0).X = piPoint.X
                mTempPoint(0).Y = piPoint.Y
                mCalculateMatrix.TransformPoints(mTempPoint)
                piPoint.X = mTempPoint(0).X
                piPoint.Y = mTempPoint(0).Y
            End If
        Catch ex As Exception
            Throw New Exception("Translation.Apply: " & ex.Message)
        End Try

    End Sub
    Public Overrides Sub Revert(ByRef piPoint As D2DPoint)

        Try
            If piPoint.CanDoAction(mActionType) Then
                mCalculateMatrix.Reset()
                ' The deltas are negated before the axis lock and snap, so the undo follows the
                ' same axis rules as Apply.
                Dim CurrentDeltaX As Single = -DeltaX
                Dim CurrentDeltaY As Single = -DeltaY
                If mDeformingFree = False Then
                    If mActionType = nmDesigner2DStatus.Deforming And piPoint.CanDeformingHorizontal = False Then
                        CurrentDeltaX = 0
                    End If
                    If mActionType = nmDesigner2DStatus.Deforming And piPoint.CanDeformingVertical = False Then
                        CurrentDeltaY = 0
                    End If
                End If
                mCalculateMatrix.Translate(Common.ApplyHorizontalSnap(CurrentDeltaX, mCurrentSnapArgs), Common.ApplyVerticalSnap(CurrentDeltaY, mCurrentSnapArgs))
                mTempPoint(0).X = piPoint.X
                mTempPoint(0).Y = piPoint.Y
                mCalculateMatrix.TransformPoints(mTempPoint)
                piPoint.X = mTempPoint(0).X
                piPoint.Y = mTempPoint(0).Y
            End If
        Catch ex As Exception
            Throw New Exception("Translation.Revert: " & ex.Message)
        End Try

    End Sub
#End Region

End Class
End Namespace
