' Stand-in for devDept.Eyeshot.Entities.Text: a string placed in a plane, with its height.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Text
        Inherits Entity

        Public Enum alignmentType
            TopLeft
            TopCenter
            TopRight
            MiddleLeft
            MiddleCenter
            MiddleRight
            BottomLeft
            BottomCenter
            BottomRight
            BaselineLeft
            BaselineCenter
            BaselineRight
        End Enum

        Public Property Plane As Plane
        Public Property TextString As String
        Public Property Height As Double
        Public Property Alignment As alignmentType = alignmentType.BaselineLeft

        Public Sub New(plane As Plane, insertionPoint As Point3D, text As String, height As Double)
            Me.Plane = CType(plane.Clone(), Plane)
            Me.Plane.Origin = insertionPoint
            TextString = text
            Me.Height = height
        End Sub

        Public Sub New(x As Double, y As Double, z As Double, text As String, height As Double)
            Me.New(Plane.XY, New Point3D(x, y, z), text, height)
        End Sub

        Public Sub New(insertionPoint As Point3D, text As String, height As Double)
            Me.New(Plane.XY, insertionPoint, text, height)
        End Sub

        Public ReadOnly Property InsertionPoint As Point3D
            Get
                Return Plane.Origin
            End Get
        End Property

        Public Overrides Sub TransformBy(t As Transformation)
            Plane.TransformBy(t)
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return {Plane.Origin}
        End Function

        Public Overrides Function Clone() As Object
            Dim c As New Text(Plane, CType(InsertionPoint.Clone(), Point3D), TextString, Height) With {.Alignment = Alignment}
            Return CopiaDati(c)
        End Function

        ''' <summary>Whether the text always faces the eye (kept; nothing is drawn).</summary>
        Public Property Billboard As Boolean
    End Class
End Namespace
