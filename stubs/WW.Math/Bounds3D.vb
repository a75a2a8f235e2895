' Stand-in for WW.Math.Bounds3D: the box around a set of points, grown by Update.
Namespace WW.Math
    Public Class Bounds3D
        Public ReadOnly Property Initialized As Boolean
        Public ReadOnly Property Min As Point3D
        Public ReadOnly Property Max As Point3D

        Public Sub Reset()
            _Initialized = False
            _Min = Point3D.Zero
            _Max = Point3D.Zero
        End Sub

        Public Sub Update(p As Point3D)
            If Double.IsNaN(p.X) OrElse Double.IsNaN(p.Y) OrElse Double.IsNaN(p.Z) Then Return
            If Not _Initialized Then
                _Min = p : _Max = p : _Initialized = True
            Else
                _Min = New Point3D(System.Math.Min(_Min.X, p.X), System.Math.Min(_Min.Y, p.Y), System.Math.Min(_Min.Z, p.Z))
                _Max = New Point3D(System.Math.Max(_Max.X, p.X), System.Math.Max(_Max.Y, p.Y), System.Math.Max(_Max.Z, p.Z))
            End If
        End Sub

        Public ReadOnly Property Corner1 As Point3D
            Get
                Return _Min
            End Get
        End Property

        Public ReadOnly Property Corner2 As Point3D
            Get
                Return _Max
            End Get
        End Property

        Public ReadOnly Property Center As Point3D
            Get
                Return New Point3D((_Min.X + _Max.X) / 2, (_Min.Y + _Max.Y) / 2, (_Min.Z + _Max.Z) / 2)
            End Get
        End Property

        Public ReadOnly Property Delta As Vector3D
            Get
                Return _Max - _Min
            End Get
        End Property
    End Class
End Namespace
