' Describes a transformation by a vector (DeltaX, DeltaY), a start point and an action type, and
' lets subclasses move a D2DPoint in place through Apply and undo it through Revert. The base
' versions of both do nothing. Each instance owns a scratch matrix and a one-element point buffer
' that subclasses reset and reuse on every call. Clone gives each copy its own matrix and buffer,
' so the original and the copy never write into the same scratch objects.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D.Common

Namespace Entities
	Public Class BaseTransformation
		Implements ICloneable

		''' <summary>
		''' Subclasses rebuild this matrix for each point instead of creating a new one per call.
		''' </summary>
		Protected mCalculateMatrix As Matrix
		''' <summary>
		''' Matrix.TransformPoints takes an array, so a single point goes through this one-slot
		''' buffer.
		''' </summary>
		Protected mTempPoint() As PointF

#Region "Properties"

		Protected mStartPoint As PointF
		Public Property StartPoint() As PointF
			Get
				Return mStartPoint
			End Get
			Set(ByVal Value As PointF)
				mStartPoint = Value
			End Set
		End Property

		Protected mVettore As PointF

		Public Property DeltaX() As Single
			Get
				Return mVettore.X

			End Get
			Set(ByVal Value As Single)
				mVettore.X = Value

			End Set
		End Property

		Public Property DeltaY() As Single
			Get
				Return mVettore.Y

			End Get
			Set(ByVal Value As Single)
				mVettore.Y = Value

			End Set
		End Property

		Public ReadOnly Property Length() As Single
			Get

				' Euclidean length of the vector: DeltaX 3 and DeltaY 4 give 5.
				Return CSng(Math.Sqrt(Math.Pow(CDbl(DeltaX), 2) + Math.Pow(CDbl(DeltaY), 2)))

			End Get
		End Property

		Public ReadOnly Property PointVettore() As PointF
			Get

				Return mVettore

			End Get
		End Property

		Public ReadOnly Property GetAngle() As Single
			Get

				Dim lAngle As Single = Common.GetAngle(mVettore)

				Return (lAngle)

			End Get
		End Property

		Protected mActionType As Common.nmDesigner2DStatus
		Public Property ActionType() As Common.nmDesigner2DStatus
			Get
				Return mActionType
			End Get
			Set(ByVal Value As Common.nmDesigner2DStatus)
				mActionType = Value
			End Set
		End Property

#End Region

		Sub New()
			mCalculateMatrix = New Matrix
			ReDim mTempPoint(0)
			mTempPoint(0) = New PointF
		End Sub

		Sub New(ByVal piVettore As PointF, ByVal piStartPoint As PointF, ByVal piActionType As Common.nmDesigner2DStatus)
			Me.New()
			mVettore = piVettore
			StartPoint = piStartPoint
			mActionType = piActionType
		End Sub

		Public Function Clone() As Object Implements System.ICloneable.Clone
			' Copies the instance with its actual type, vector, start point and action type. The
			' copy gets its own matrix and buffer.
			Dim lCopy As BaseTransformation = CType(Me.MemberwiseClone(), BaseTransformation)
			lCopy.mCalculateMatrix = New Matrix
			lCopy.mTempPoint = New PointF(0) {New PointF}
			Return lCopy
		End Function

		Public Overridable Sub Apply(ByRef piPoint As Entities.D2DPoint)
		End Sub

		Public Overridable Sub Revert(ByRef piPoint As Entities.D2DPoint)
		End Sub

	End Class
End Namespace
