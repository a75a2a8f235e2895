' Builds the conduction matrix, temperature-gradient matrix and convection terms of a three-node
' linear triangle for two-dimensional heat conduction, using only the X and Y of the node points
' picked through connection. CalcStiffness must run before CalcFlux, because it is what stores the
' gradient matrix in B and the conduction matrix in K. SetPressure passes its vector's X and Y on
' to SetConvection as film coefficient and ambient temperature. SetConvection adds edge terms into
' the element's own k1 and R arrays. DetJ, Area and center are overwritten by each call that
' computes them.
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports Meta.Numerics


''' <summary>
''' Finite element defined with 3 nodes on the mid-line
''' </summary>
Public Class heat2
    Inherits Tria3

#Region " Constructors "
    Public Sub New(t As Tria3)
        MyBase.New(t)
    End Sub
#End Region 'Constructors


    ''' <summary>
    ''' C receives the 3×3 product BᵀB; k1 and R start at zero and collect the convection stiffness
    ''' and load from every SetConvection call.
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
    ''' Sets DetJ and Area only; nothing else in the element changes.
    ''' </summary>
    Public Sub CalcArea(nodes() As Point3D, elemIndex As Integer)

        Dim X1, Y1, X2, Y2, X3, Y3 As Double

        X1 = nodes(connection(0)).X
        Y1 = nodes(connection(0)).Y
        X2 = nodes(connection(1)).X
        Y2 = nodes(connection(1)).Y
        X3 = nodes(connection(2)).X
        Y3 = nodes(connection(2)).Y

        ' b_i and c_i are the cyclic coordinate differences of the linear shape functions; divided
        ' by DetJ they give dN_i/dx and dN_i/dy.
        Dim b1 As Double = Y2 - Y3
        Dim b2 As Double = Y3 - Y1
        Dim b3 As Double = Y1 - Y2

        Dim c1 As Double = X3 - X2
        Dim c2 As Double = X1 - X3
        Dim c3 As Double = X2 - X1

        ' DetJ is twice the signed area, positive when the nodes run counterclockwise: for
        ' (0,0),(1,0),(0,1), b1 = -1, b2 = 1, c1 = -1 and c2 = 0, so DetJ = 0·(-1) - (-1)·1 = 1
        ' and Area = 0.5.
        DetJ = c2 * b1 - c1 * b2
        Area = (0.5 * Math.Abs(DetJ))
    End Sub
#End Region


    ''' <summary>
    ''' Calcola la matrice B(3,2) della funzione di forma e 
    ''' la matrice conduttiva
    ''' </summary>
    Public Overrides Sub CalcStiffness(nodes() As Point3D, elemIndex As Integer)

        ' Repeats the area calculation of CalcArea, so this method does not depend on CalcArea
        ' having been called.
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

        DetJ = c2 * b1 - c1 * b2
        Area = (0.5 * Math.Abs(DetJ))
        ' center is the centroid, the mean of the three node positions.
        center.X = (X1 + X2 + X3) / 3
        center.Y = (Y1 + Y2 + Y3) / 3

        ' Row 0 holds dN/dx and row 1 dN/dy; for the unit triangle above, Bt is [-1 1 0; -1 0 1].
        ' Collinear nodes give DetJ = 0, and the Double divisions then yield infinities or NaN.
        Bt(0, 0) = b1 / DetJ
        Bt(0, 1) = b2 / DetJ
        Bt(0, 2) = b3 / DetJ
        Bt(1, 0) = c1 / DetJ
        Bt(1, 1) = c2 / DetJ
        Bt(1, 2) = c3 / DetJ

        BtT = devDept.Geometry.Matrix.Transpose(Bt)
        ' CalcFlux reads B, so fluxes are meaningful only after this method has run.
        B = Bt

        ' BᵀB is 3×3 and constant over a linear triangle, so one product times Area integrates it
        ' exactly.
        C = devDept.Geometry.Matrix.Multiply(BtT, Bt)
        ' After this assignment K and C refer to the same array.
        K = C

        ' The factor given is Material.CoeffOfThermalExp, the same factor CalcFlux uses in front
        ' of the gradient, times the element Area.
        devDept.Geometry.Matrix.Multiply(Material.CoeffOfThermalExp * Area, C)


    End Sub

#Region " Calcolo dei flussi termici nodali "
    ''' <summary>
    ''' Restituisce le componenti del flusso in ciascun nodo del singolo element 
    ''' </summary>
    ''' <param name="temp"></param>
    ''' <returns></returns>
    Public Function CalcFlux(temp() As Double) As Vector2D

        ' The flux is minus the factor times the temperature gradient, which is B applied to the
        ' three nodal temperatures. The gradient is constant over a linear triangle, so there is
        ' one vector for the whole element. temp is indexed by global node number through
        ' connection.
        Q.X = -Material.CoeffOfThermalExp * (B(0, 0) * temp(connection(0)) + B(0, 1) * temp(connection(1)) + B(0, 2) * temp(connection(2)))
        Q.Y = -Material.CoeffOfThermalExp * (B(1, 0) * temp(connection(0)) + B(1, 1) * temp(connection(1)) + B(1, 2) * temp(connection(2)))
        Return Q

    End Function

#End Region


#Region " Gestione dei condizioni al contorno "
    Public Overrides Sub SetPressure(edgeIndex As Integer, pressure As Vector3D, nodes() As Point3D)

        ' The pressure channel is reused for convection: pressure.X is taken as h and pressure.Y
        ' as Tinf, while pressure.Z is ignored.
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


        ' lkt is the 3×3 edge matrix pattern and lfv the edge load; the entries for the node off
        ' the edge stay zero.
        Dim lkt(2, 2) As Double
        Dim lfv(2) As Double

        Dim lengthOfEdge As Double
        Dim ofTria3Edge As Double = (Math.Sqrt((nodes(connection(CInt([Edges](edgeIndex).Indices(1)))).X - nodes(connection(CInt([Edges](edgeIndex).Indices(0)))).X) ^ 2 + (nodes(connection(CInt([Edges](edgeIndex).Indices(1)))).Y - nodes(connection(CInt([Edges](edgeIndex).Indices(0)))).Y) ^ 2))


        ' Edge 0 joins nodes 0 and 1, edge 1 joins 1 and 2, and edge 2 joins 2 and 0. Any other
        ' edgeIndex matches no Case and leaves lengthOfEdge, lkt and lfv at zero.
        Select Case edgeIndex  'finche i face la Edges non corrisponderà sempre a Surfaces
            Case 0
                lengthOfEdge = Math.Sqrt((nodes(connection(1)).X - nodes(connection(0)).X) ^ 2 + (nodes(connection(1)).Y - nodes(connection(0)).Y) ^ 2)

                lkt(0, 0) = 2
                lkt(0, 1) = 1
                lkt(0, 2) = 0
                lkt(1, 0) = 1
                lkt(1, 1) = 2
                lkt(1, 2) = 0
                lkt(2, 0) = 0
                lkt(2, 1) = 0
                lkt(2, 2) = 0

                ' The load h·Tinf·L is split equally between the edge's two nodes: h = 10, Tinf =
                ' 20 and L = 2 give 200 to each.
                lfv(0) = lengthOfEdge * h * Tinf / 2
                lfv(1) = lengthOfEdge * h * Tinf / 2
                lfv(2) = 0


            Case 1
                lengthOfEdge = Math.Sqrt((nodes(connection(2)).X - nodes(connection(1)).X) ^ 2 + (nodes(connection(2)).Y - nodes(connection(1)).Y) ^ 2)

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

        ' The factor h·L/6 scales the 2,1 / 1,2 pattern into the consistent convection matrix;
        ' with h = 10 and L = 2, the diagonal becomes 6.67 and the coupling 3.33.
        devDept.Geometry.Matrix.Multiply(h * lengthOfEdge / 6, lkt)

        ' Terms are added rather than assigned, so several convective edges accumulate, and
        ' applying the same edge twice doubles its contribution.
        For j As Integer = 0 To 2
            For i As Integer = 0 To 2
                k1(j, i) += lkt(j, i)
            Next
            R(j) += lfv(j)
        Next



    End Sub


#End Region

#End Region

End Class
