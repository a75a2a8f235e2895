' Abstract base for drawable shapes. Each subclass supplies its own hit tests, painting, and the
' way it applies and reverts a BaseTransformation, while this class keeps the visibility, pen
' width and sensitivity flags. A new shape starts visible and sensitive. The default hit test
' relies on the inherited region field, and the current rotation is read from the two inherited
' rotation points.
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D.Designer

Namespace Entities
	<Serializable()> Public MustInherit Class D2DShapeBase
		Inherits D2DEntityBase
		Implements IEntityBase


		Protected K_WidthRotationAxes As Integer = 20


		Public Const K_PenWidth As Single = 2.0


#Region "Properties"

		Private mBaseVisibile As Boolean


		Protected mPenWidth As Single


		Protected mSensibile As Boolean

#End Region


		Public MustOverride Function GetMouseMoving(ByVal piGraphics As System.Drawing.Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As SelectedObjectEventArgs Implements IEntityBase.GetMouseMoving

		Public MustOverride ReadOnly Property IsInRegion(ByVal piRegion As Region, ByVal piGraphics As Graphics) As Boolean Implements IEntityBase.IsInRegion


		Public MustOverride Sub Paint(ByVal e As PaintEventArgs, d As Designer.Designer2D.DelegateGetVirtualDimension) Implements IEntityBase.Paint


		''' <summary>
		''' True when the point lies in the shape's region; shapes with points or handles override it.
		''' </summary>
		Public Overridable ReadOnly Property IsMouseMoving(ByVal piGraphics As Graphics, ByVal CoordinateX As Single, ByVal CoordinateY As Single) As Boolean
			Get
				' Without a region the shape is never reported under the mouse, so a shape that
				' has not yet been given one can't be hit.
				Return mRegion IsNot Nothing AndAlso PointInRegion(mRegion, piGraphics, CoordinateX, CoordinateY)
			End Get
		End Property

		Public MustOverride Sub ApplyTransformation(piTransformation As BaseTransformation)
		Public MustOverride Sub RevertTransformation(piTransformation As BaseTransformation)


		Public Sub New()
			BaseVisibile = True
			mSensibile = True
		End Sub


		Public Property Tag As Object

		Public ReadOnly Property CurrentRotation As Single
			Get
				' Angle of the vector from rotation point A to B, less 90: a vector whose GetAngle
				' is 90 reads as no rotation.
				Return GetAngle(New System.Drawing.PointF(mRotatePointB.X - mRotatePointA.X, mRotatePointB.Y - mRotatePointA.Y)) - 90
			End Get
		End Property

		Public Property BaseVisibile() As Boolean
			Get
				Return mBaseVisibile
			End Get
			Set(ByVal Value As Boolean)
				mBaseVisibile = Value
			End Set
		End Property


		Public Property PenWidth() As Single
			Get
				Return mPenWidth
			End Get
			Set(ByVal Value As Single)
				mPenWidth = Value
			End Set
		End Property


		Public Property Sensibile() As Boolean
			Get
				Return mSensibile
			End Get
			Set(ByVal Value As Boolean)
				mSensibile = Value
			End Set
		End Property

	End Class
End Namespace
