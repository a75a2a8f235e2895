' Builds the conduction matrix of a six-node quadratic triangle by three-point Gauss integration
' of BᵀB, and adds flux and convection routines that act on its first three nodes.
' CalcHeatStiffness calls CalcBt at each integration point. CalcBt maps shape-function derivatives
' from area coordinates to x and y through the Jacobian, and as a side effect overwrites DetJ,
' Area and center; the caller reads DetJ straight afterwards. The summed 6×6 result is written to
' C and K. SetPressure forwards its X and Y as film coefficient and ambient temperature to
' SetConvection, which adds 3×3 terms into k1 and R.
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports Meta.Numerics


''' <summary>
''' Finite element defined with 6 nodes.
''' </summary>
Public Class heat6
    Inherits Tria6

#Region " Constructors "
    Public Sub New(t As Tria6)
        MyBase.New(t)
    End Sub
#End Region 'Constructors


    ''' <summary>
    ''' C and Bt are declared small but are replaced with 6×6 and 2×6 arrays in CalcHeatStiffness;
    ''' k1 and R stay 3×3 and length 3, and start at zero.
    ''' </summary>
    Public C(2, 2), k1(2, 2), R(2) As Double

    Public DetJ As Double
    Public Area As Double
    Public Bt(1, 2), BtT(2, 1) As Double
    Public center As New Point2D
    'flussi termici del singolo elemento
    Public Q, Q1, Q2, Q3 As New Vector2D(0.0, 0.0)


#Region " Public methods "


#Region " Calcolo l'area di un element triangolare "

    ''' <summary>
    ''' Uses only the three corner nodes, so for a curved-sided element Area is that of the straight
    ''' corner triangle.
    ''' </summary>
    Public Sub CalcArea(nodes() As Point3D, elemIndex As Integer)

        Dim X1, Y1, X2, Y2, X3, Y3 As Double

        X1 = nodes(connection(0)).X
        Y1 = nodes(connection(0)).Y
        X2 = nodes(connection(1)).X
        Y2 = nodes(connection(1)).Y
        X3 = nodes(connection(2)).X
        Y3 = nodes(connection(2)).Y

        Dim b1 As Double = Y2 - Y3
        Dim b2 As Double = Y3 - Y1
        Dim b3 As Double = Y1 - Y2

        Dim c1 As Double = X3 - X2
        Dim c2 As Double = X1 - X3
        Dim c3 As Double = X2 - X1

        ' DetJ is twice the signed corner-triangle area, positive when the corners run
        ' counterclockwise.
        DetJ = c2 * b1 - c1 * b2
        Area = (0.5 * Math.Abs(DetJ))
    End Sub
#End Region


''' <summary>
''' Calcola la matrice C della funzione di forma e 
''' la matrice conduttiva
''' </summary>
    Public Sub CalcHeatStiffness(nodes() As Point3D, elemIndex As Integer)
        'Calcolo i punti gauss
        Dim L1(2) As Double
        ' The three points are (2/3,1/6), (1/6,2/3) and (1/6,1/6) in area coordinates L1, L2, each
        ' weighted 1/6. The weights sum to 1/2, the area of the reference triangle, and the rule
        ' integrates quadratics exactly, which covers BᵀB on a straight-sided six-node triangle.
        Dim L2(2) As Double
        Dim w As Double = 1.0 / 6.0

        L1(0) = 2.0 / 3.0
        L2(0) = 1.0 / 6.0

        L1(1) = 1.0 / 6.0
        L2(1) = 2.0 / 3.0

        L1(2) = 1.0 / 6.0
        L2(2) = 1.0 / 6.0
        ' LocalK starts as a 6×6 zero matrix and gathers the contributions of the three points.
        Dim LocalK As New Meta.Numerics.Matrices.RectangularMatrix(6, 6)
        For pti As Integer = 0 To 2

            ' CalcBt sets DetJ for this point, and the scaling two lines below reads it, so this
            ' call must come first.
            Bt = CalcBt(nodes, elemIndex, L1(pti), L2(pti))
            BtT = devDept.Geometry.Matrix.Transpose(Bt)
            C = devDept.Geometry.Matrix.Multiply(BtT, Bt)
            ' The factor given is Material.CoeffOfThermalExp times |DetJ| times the weight, that
            ' is the real-to-reference area ratio and the Gauss weight applied to BᵀB at this
            ' point.
            devDept.Geometry.Matrix.Multiply(Material.CoeffOfThermalExp * Math.Abs(DetJ) * w, C)

            ' Wrapping C in a RectangularMatrix lets the Meta.Numerics + operator add it to
            ' LocalK.
            Dim componentK As New Meta.Numerics.Matrices.RectangularMatrix(C)
            LocalK += componentK


        Next

        C = LocalK.ToArray()

        ' After this assignment C and K refer to the same 6×6 array.
        K = C
    End Sub

    ''' <summary>
    ''' Calcola la matrice B(2,6) della funzione di forma
    ''' </summary>
    ''' <param name="nodes"></param>
    ''' <param name="elemIndex"></param>
    ''' <param name="L1"></param>
    ''' <param name="L2"></param>
    ''' <returns></returns>
    Private Function CalcBt(nodes() As Point3D, elemIndex As Integer, L1 As Double, L2 As Double) As Double(,)

        ' Reads the coordinates of all six nodes, in the same order as the columns of DN.
        Dim X1, Y1, X2, Y2, X3, Y3, X4, Y4, X5, Y5, X6, Y6 As Double

        X1 = nodes(connection(0)).X
        Y1 = nodes(connection(0)).Y
        X2 = nodes(connection(1)).X
        Y2 = nodes(connection(1)).Y
        X3 = nodes(connection(2)).X
        Y3 = nodes(connection(2)).Y
        X4 = nodes(connection(3)).X
        Y4 = nodes(connection(3)).Y
        X5 = nodes(connection(4)).X
        Y5 = nodes(connection(4)).Y
        X6 = nodes(connection(5)).X
        Y6 = nodes(connection(5)).Y

        Dim B(1, 5), DN(1, 5), J(1, 1), Jt(1, 1) As Double

        ' DN holds dN/dL1 in row 0 and dN/dL2 in row 1, with L3 = 1 − L1 − L2, for N1 = L1(2L1−1),
        ' N2 = L2(2L2−1), N3 = L3(2L3−1), N4 = 4L1L2, N5 = 4L2L3 and N6 = 4L3L1. Node 4 therefore
        ' lies between nodes 1 and 2, node 5 between 2 and 3, and node 6 between 3 and 1.
        DN(0, 0) = 4 * L1 - 1
        DN(0, 1) = 0
        DN(0, 2) = 4 * L1 + 4 * L2 - 3
        DN(0, 3) = 4 * L2
        DN(0, 4) = -4 * L2
        DN(0, 5) = 4 - 8 * L1 - 4 * L2
        DN(1, 0) = 0
        DN(1, 1) = 4 * L2 - 1
        DN(1, 2) = 4 * L1 + 4 * L2 - 3
        DN(1, 3) = 4 * L1
        DN(1, 4) = 4 - 8 * L2 - 4 * L1
        DN(1, 5) = -4 * L1

        ' Row 0 of J holds the derivatives of x and y with respect to L1, and row 1 those with
        ' respect to L2. Example: corners (1,0),(0,1),(0,0) with midside nodes at the edge
        ' midpoints give J equal to the identity at every point, so DetJ = 1 and B = DN.
        J(0, 0) = DN(0, 0) * X1 + DN(0, 1) * X2 + DN(0, 2) * X3 + DN(0, 3) * X4 + DN(0, 4) * X5 + DN(0, 5) * X6
        J(0, 1) = DN(0, 0) * Y1 + DN(0, 1) * Y2 + DN(0, 2) * Y3 + DN(0, 3) * Y4 + DN(0, 4) * Y5 + DN(0, 5) * Y6
        J(1, 0) = DN(1, 0) * X1 + DN(1, 1) * X2 + DN(1, 2) * X3 + DN(1, 3) * X4 + DN(1, 4) * X5 + DN(1, 5) * X6
        J(1, 1) = DN(1, 0) * Y1 + DN(1, 1) * Y2 + DN(1, 2) * Y3 + DN(1, 3) * Y4 + DN(1, 4) * Y5 + DN(1, 5) * Y6

        ' Jt is the adjugate of J; dividing it by DetJ gives J⁻¹, so B = J⁻¹·DN holds dN/dx in row
        ' 0 and dN/dy in row 1. A zero DetJ yields infinities or NaN.
        Jt(0, 0) = J(1, 1)
        Jt(0, 1) = -J(0, 1)
        Jt(1, 0) = -J(1, 0)
        Jt(1, 1) = J(0, 0)

        DetJ = devDept.Geometry.Matrix.Determinant2(J)
        devDept.Geometry.Matrix.Multiply(1.0 / DetJ, Jt)
        B = devDept.Geometry.Matrix.Multiply(Jt, DN)

        ' Recomputed on every call. On a straight-sided element, |DetJ|/2 is the corner-triangle
        ' area, and center averages the corner nodes only.
        Area = (0.5 * Math.Abs(DetJ))
        center.X = (X1 + X2 + X3) / 3
        center.Y = (Y1 + Y2 + Y3) / 3

        Return B
    End Function


#Region " Calcolo dei flussi termici nodali "
    ''' <summary>
    ''' Restituisce le componenti del flusso in ciascun nodo del singolo element 
    ''' </summary>
    ''' <param name="temp"></param>
    ''' <returns></returns>
    Public Function CalcFlux(temp() As Double) As Vector2D

        ' Reads only columns 0 to 2 of B and the first three connection entries, so the flux is
        ' minus the factor times a gradient built from the corner temperatures alone.
        Q.X = -Material.CoeffOfThermalExp * (B(0, 0) * temp(connection(0)) + B(0, 1) * temp(connection(1)) + B(0, 2) * temp(connection(2)))
        Q.Y = -Material.CoeffOfThermalExp * (B(1, 0) * temp(connection(0)) + B(1, 1) * temp(connection(1)) + B(1, 2) * temp(connection(2)))
        Return Q
    End Function
#End Region


#Region " Gestione dei condizioni al contorno "
    Public Overrides Sub SetPressure(edgeIndex As Integer, pressure As Vector3D, nodes() As Point3D)

        ' pressure.X is taken as h and pressure.Y as Tinf; pressure.Z is ignored.
        SetConvection(edgeIndex, pressure.X, pressure.Y, nodes)

    End Sub

    ''' <summary>
    ''' I coeff termico h e temp Tinf sono impostati separatamente con:
    ''' SetPressure(Vector3D(h,Tinf,0))
    ''' </summary>
    ''' <param name="edgeIndex"></param>
    ''' <param name="h"></param>
    ''' <param name="Tinf"></param>
    ''' <param name="nodes"></param>
    Public Sub SetConvection(edgeIndex As Integer, h As Double, Tinf As Double, nodes() As Point3D)


        ' Only the three corner nodes receive convection terms; the midside nodes (connection 3 to
        ' 5) get none here.
        Dim lkt(2, 2) As Double
        Dim lfv(2) As Double

        Dim lengthOfEdge As Double
        Dim ofTria3Edge As Double = (Math.Sqrt((nodes(connection(CInt([Edges](edgeIndex).Indices(1)))).X - nodes(connection(CInt([Edges](edgeIndex).Indices(0)))).X) ^ 2 + (nodes(connection(CInt([Edges](edgeIndex).Indices(1)))).Y - nodes(connection(CInt([Edges](edgeIndex).Indices(0)))).Y) ^ 2))


        ' Edge 0 joins corners 0 and 1, edge 1 joins 1 and 2, and edge 2 joins 2 and 0; any other
        ' value matches no Case and leaves lengthOfEdge, lkt and lfv at zero.
        Select Case edgeIndex  'finche i face la Edges non corrisponderà sempre a Surfaces
            Case 0
                lengthOfEdge = Math.Sqrt((nodes(connection(1)).X - nodes(connection(0)).X) ^ 2 + (nodes(connection(1)).Y - nodes(connection(0)).Y) ^ 2)
                If lengthOfEdge <> ofTria3Edge Then
                    lengthOfEdge = lengthOfEdge
                End If
                lkt(0, 0) = 2
                lkt(0, 1) = 1
                lkt(0, 2) = 0
                lkt(1, 0) = 1
                lkt(1, 1) = 2
                lkt(1, 2) = 0
                lkt(2, 0) = 0
                lkt(2, 1) = 0
                lkt(2, 2) = 0

                ' Each end of the edge takes half of h·Tinf·L.
                lfv(0) = lengthOfEdge * h * Tinf / 2
                lfv(1) = lengthOfEdge * h * Tinf / 2
                lfv(2) = 0


            Case 1
                lengthOfEdge = Math.Sqrt((nodes(connection(2)).X - nodes(connection(1)).X) ^ 2 + (nodes(connection(2)).Y - nodes(connection(1)).Y) ^ 2)
                If lengthOfEdge <> ofTria3Edge Then
                    lengthOfEdge = lengthOfEdge
                End If
                lkt(0, 0) = 0
                lkt(0, 1) = 0
                lkt(0, 2) = 0
                lkt(1, 0) = 0
                lkt(1, 1) = 2
                lkt(1, 2) = 1
                lkt(2, 0) = 0
                lkt(2, 1) = 1
                lkt(2, 2) = 2

                lfv(0) = 0
                lfv(1) = lengthOfEdge * h * Tinf / 2
                lfv(2) = lengthOfEdge * h * Tinf / 2

            Case 2

                lengthOfEdge = Math.Sqrt((nodes(connection(0)).X - nodes(connection(2)).X) ^ 2 + (nodes(connection(0)).Y - nodes(connection(2)).Y) ^ 2)
                If lengthOfEdge <> ofTria3Edge Then
                    lengthOfEdge = lengthOfEdge
                End If
                lkt(0, 0) = 2
                lkt(0, 1) = 0
                lkt(0, 2) = 1
                lkt(1, 0) = 0
                lkt(1, 1) = 0
                lkt(1, 2) = 0
                lkt(2, 0) = 1
                lkt(2, 1) = 0
                lkt(2, 2) = 2

                lfv(0) = lengthOfEdge * h * Tinf / 2
                lfv(1) = 0
                lfv(2) = lengthOfEdge * h * Tinf / 2

        End Select

        ' The factor h·L/6 scales the 2,1 / 1,2 pattern: h = 10 and L = 2 give 6.67 on the
        ' diagonal and 3.33 off it.
        devDept.Geometry.Matrix.Multiply(h * lengthOfEdge / 6, lkt)

        ' Terms accumulate, so several edges add up and repeating the same edge doubles its terms.
        For j As Integer = 0 To 2
            For i As Integer = 0 To 2
                If k1(j, i) <> 0 Then
                    i = i
                End If
                k1(j, i) += lkt(j, i)
            Next
            If R(j) <> 0 Then
                j = j
            End If
            R(j) += lfv(j)
        Next

    End Sub


#End Region

#End Region

End Class
