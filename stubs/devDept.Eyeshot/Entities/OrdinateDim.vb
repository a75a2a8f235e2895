' Stand-in for devDept.Eyeshot.Entities.OrdinateDim: an ordinate dimension: a leader from a point to the end where
' its text stands.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class OrdinateDim
        Inherits Text

        Public Property DefiningPoint As Point2D
        Public Property LeaderEndPoint As Point2D

        Public Sub New(plane As Plane, definingPoint As Point2D, leaderEndPoint As Point2D, textHeight As Double)
            MyBase.New(plane, New Point3D(leaderEndPoint.X, leaderEndPoint.Y, 0), "", textHeight)
            Me.DefiningPoint = definingPoint
            Me.LeaderEndPoint = leaderEndPoint
        End Sub
    End Class
End Namespace
