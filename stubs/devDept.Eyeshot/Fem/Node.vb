' Stand-in for devDept.Eyeshot.Fem.Node: a vertex of a finite element mesh with the results its solver writes in Stress
' (Sx, Sy, Sz are its first three values; the heat solver of the program keeps the temperature in Sz).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Fem
    Public Class Node
        Inherits Point3D

        Public Property Stress As Double()

        Public Sub New(x As Double, y As Double, z As Double)
            MyBase.New(x, y, z)
        End Sub

        Private Function Valore(i As Integer) As Double
            If Stress Is Nothing OrElse Stress.Length <= i Then Return 0
            Return Stress(i)
        End Function

        Public ReadOnly Property Sx As Double
            Get
                Return Valore(0)
            End Get
        End Property

        Public ReadOnly Property Sy As Double
            Get
                Return Valore(1)
            End Get
        End Property

        Public ReadOnly Property Sz As Double
            Get
                Return Valore(2)
            End Get
        End Property
    End Class
End Namespace
