' Stand-in for devDept.Eyeshot.Entities.LinearDim: a linear dimension between two points, its line through a third,
' with the measured length (times LinearScale, to Precision decimals, between prefix and suffix) as its text.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class LinearDim
        Inherits Text

        Public Property FirstPoint As Point3D
        Public Property SecondPoint As Point3D
        Public Property DimLinePoint As Point3D
        Public Property TextLocation As Integer
        Public Property SuppressTrailingZeros As Boolean = True
        Public Property Precision As Integer = 2
        Public Property LeftArrowhead As Integer
        Public Property RightArrowhead As Integer
        Public Property ExtLineOffset As Double
        Public Property LinearScale As Double = 1
        Public Property TextGap As Double
        Public Property TextPrefix As String = ""
        Public Property TextSuffix As String = ""

        Public Sub New(plane As Plane, p1 As Point3D, p2 As Point3D, dimLinePoint As Point3D, textHeight As Double)
            MyBase.New(plane, dimLinePoint, "", textHeight)
            FirstPoint = p1
            SecondPoint = p2
            Me.DimLinePoint = dimLinePoint
        End Sub

        Public Sub New(plane As Plane, p1 As Point2D, p2 As Point2D, dimLinePoint As Point2D, textHeight As Double)
            Me.New(plane, New Point3D(p1.X, p1.Y, 0), New Point3D(p2.X, p2.Y, 0), New Point3D(dimLinePoint.X, dimLinePoint.Y, 0), textHeight)
        End Sub

        ' The text the dimension shows.
        Public ReadOnly Property Measure As String
            Get
                Dim l = Math.Sqrt((SecondPoint.X - FirstPoint.X) ^ 2 + (SecondPoint.Y - FirstPoint.Y) ^ 2 + (SecondPoint.Z - FirstPoint.Z) ^ 2) * LinearScale
                Dim s = l.ToString(If(SuppressTrailingZeros, "0." & New String("#"c, Precision), "F" & Precision))
                Return TextPrefix & s & TextSuffix
            End Get
        End Property
    End Class
End Namespace
