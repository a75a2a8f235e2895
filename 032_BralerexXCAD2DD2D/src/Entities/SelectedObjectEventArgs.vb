' Event data naming what was hit, as a kind from nmObjectType, together with a GUID string
' identifying the object. The constructor sets both, and both can be changed afterward.
Namespace Entities
	Public Class SelectedObjectEventArgs
		Inherits EventArgs

#Region "nmObjectName"

		Public Enum nmObjectType As Byte
			Shape
			Point

			LeftPoint
			RightPoint
			DrawPoint

			Line
			GenericPoly
			PolyLine
			Spline
			Ellipse

			Text
			Button
			PolyPoint
			SelectionNordEst
			SelectionNord
			SelectionNordOvest
			SelectionEst
			SelectionCenter
			SelectionOvest
			SelectionSudEst
			SelectionSud
			SelectionSudOvest

			SelectionRotate

			''' <summary>
			''' Members up to SelectionRotate count 0 to 22, so 23 and 24 go unused; SplinePoint and
			''' MagneticLine follow as 26 and 27. A member inserted after Rectangle would push
			''' MagneticLine to 28, the value of Background.
			''' </summary>
			Rectangle = 25
			SplinePoint
			MagneticLine
			' named by part 028 (solar): a click on no shape
			Background = 28
		End Enum

#End Region

#Region "Properties"

		Private mObjectType As nmObjectType

		Private mObjectGuid As String

		Public Property ObjectType() As nmObjectType
			Get
				Return mObjectType
			End Get
			Set(ByVal Value As nmObjectType)
				mObjectType = Value
			End Set
		End Property

		Public Property ObjectGuid() As String
			Get
				Return mObjectGuid
			End Get
			Set(ByVal Value As String)
				mObjectGuid = Value
			End Set
		End Property

#End Region


		Public Sub New(ByVal piObjectType As nmObjectType, ByVal piObjectGuid As String, ByVal piIsSelected As Boolean)

			mObjectGuid = piObjectGuid
			mObjectType = piObjectType

		End Sub

	End Class
End Namespace
