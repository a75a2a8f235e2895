' Rotates points about a fixed pivot by RealAngle degrees, adjusted by ApplyAngleSnap with
' SnapAngle. Apply and Revert each rebuild the inherited matrix with RotateAt at the snapped angle
' or its negation, push the point through the one-slot buffer and write it back. Revert with
' unchanged settings therefore undoes Apply, up to rounding. Points whose CanDoAction rejects the
' action type are left as they are.
Namespace Entities
	Public Class RotationFromPoint
		Inherits BaseTransformation

#Region "Properties"

		Private mRotatePointX As Single
		Private mRotatePointY As Single
		Private mSnapAngle As Integer
		Private mRealAngle As Single

		Public Property RotatePointX() As Single
			Get
				Return mRotatePointX
			End Get
			Set(ByVal Value As Single)
				mRotatePointX = Value
			End Set
		End Property

		Public Property RotatePointY() As Single
			Get
				Return mRotatePointY
			End Get
			Set(ByVal Value As Single)
				mRotatePointY = Value
			End Set
		End Property

		Public Property SnapAngle() As Integer
			Get
				Return mSnapAngle
			End Get
			Set(ByVal Value As Integer)
				mSnapAngle = Value
			End Set
		End Property

		Public Property RealAngle() As Single
			Get
				Return mRealAngle
			End Get
			Set(ByVal Value As Single)
				mRealAngle = Value
			End Set
		End Property

		ReadOnly Property GetAngleWithSnap() As Single
			Get
				' Snaps the inherited vector's angle, not RealAngle, which is the angle Apply and
				' Revert use.
				Return ApplyAngleSnap(GetAngle, mSnapAngle)
			End Get
		End Property

#End Region

		''' <summary>
		''' The base constructor runs implicitly, so the matrix and the point buffer exist. The
		''' vector and start point stay at zero.
		''' </summary>
		' the IG rotates about a point with no angle snap, naming the status the rotation leaves
		Sub New(ByVal piRealAngle As Single, ByVal piRotatePointX As Single, ByVal piRotatePointY As Single, Optional ByVal ChangedEntityStatus As Common.nmDesigner2DStatus = Common.nmDesigner2DStatus.RestoreEditMode)
			Me.New(piRealAngle, piRotatePointX, piRotatePointY, ChangedEntityStatus, 0)
		End Sub
		Sub New(ByVal piRealAngle As Single, ByVal piRotatePointX As Single, ByVal piRotatePointY As Single, ByVal piActionType As Common.nmDesigner2DStatus, ByVal piSnapAngle As Integer)
			mRealAngle = piRealAngle
			mRotatePointX = piRotatePointX
			mRotatePointY = piRotatePointY
			mActionType = piActionType
			mSnapAngle = piSnapAngle
		End Sub

		Public Overrides Sub Apply(ByRef piPoint As Entities.D2DPoint)

			Try

				If piPoint.CanDoAction(mActionType) Then

					' Reset first: the matrix is reused, and without the reset each call would
					' stack onto the previous rotation.
					mCalculateMatrix.Reset()
					' RotateAt takes degrees; with pivot (0,0) and angle 90, point (10,0) maps to
					' (0,10).
					mCalculateMatrix.RotateAt(ApplyAngleSnap(mRealAngle, mSnapAngle), New System.Drawing.PointF(mRotatePointX, mRotatePointY))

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
		Public Overrides Sub Revert(ByRef piPoint As Entities.D2DPoint)

			Try

				If piPoint.CanDoAction(mActionType) Then

					mCalculateMatrix.Reset()
					' The negated angle undoes Apply: (0,10) about (0,0) with angle 90 returns to
					' (10,0).
					mCalculateMatrix.RotateAt(-ApplyAngleSnap(mRealAngle, mSnapAngle), New System.Drawing.PointF(mRotatePointX, mRotatePointY))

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

	End Class
End Namespace
