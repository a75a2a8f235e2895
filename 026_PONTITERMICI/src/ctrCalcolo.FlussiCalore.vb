' Computes heat fluxes and surface temperature extremes from solved finite-element temperature
' fields of a thermal bridge, assembles and solves the nodal temperature system, and exports
' viewport pictures and a calculation report. The solvers sum each element's matrices into one
' global system, pin nodes on Sotto boundaries with a penalty term, and write each node's solved
' value into Stress(2). The flux routine walks the boundary conditions of the shared global
' ilPonte, matches each one to mesh edges and sums the fluxes per side. The parameterless overload
' runs it on the main mesh, the mould mesh and, when needed, three extra meshes, and stores the
' results back on ilPonte. Stampa calls Fotografa first so the PNG files are in folderTemp before
' the report is built.
Option Explicit On

Imports TERMOLOG
Imports TERMOLOG.Archivi.PontiTermici
Imports devDept
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports Meta.Numerics.Matrices

Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

#Region "Dichiarazione Variabili"
    ''' <summary>
    ''' Text control that Stampa fills with the report; it is made visible only while that call
    ''' runs.
    ''' </summary>
    Public WithEvents textControl1 As TXTextControl.TextControl
#End Region

#Region "Funzioni Calcolo"

    ''' <summary>
    ''' Matches each non-mould boundary condition of ilPonte to the mesh edges on its segment and
    ''' sums one flux per edge by the condition's Posizione. flussi returns (Sinistra sum, Destra
    ''' sum, Sopra sum, Sotto sum). TempMin and TempEsterna hold the lowest node Sz with its x,y on
    ''' the Destra and Sinistra sides, skipping glazed (Vetro) conditions. TempInterna holds the
    ''' highest Sz on the Destra side, glazing included. Temperatures is indexed by global node
    ''' number.
    ''' </summary>
    Private Sub Calcolo_FlussiCalore(ByVal laFemM As FemMesh, ByVal Temperature As ColumnVector,
                                     ByRef flussi As Tuple(Of Double, Double, Double, Double),
                                ByRef TempMin As Tuple(Of Double, Double, Double),
                                ByRef TempEsterna As Tuple(Of Double, Double, Double),
                                ByRef TempInterna As Tuple(Of Double, Double, Double))

        Dim celle() As Tuple(Of Integer, Integer)
        Dim laCella As Heat2
        Dim il1, il2 As Integer
        Dim area As Double
        Dim normale As Vector3D
        Dim normalePiano As New devDept.Geometry.Vector3D(0, 0, 1)
        Dim tangente As Vector3D
        Dim flussoNodo As Double
        Dim l1, l2 As Node
        Dim t1, t2 As Double
        Dim _VoceB As New PonteTermicoFEM_CondizioneAlContorno
        Dim areaRimanente As Double

        Dim Nord As Integer
        Dim Sud As Integer
        Dim Est As Integer

        Dim _PInternoNord As Point3D
        Dim _PInternoSud As Point3D
        Dim _QInternoNord As Double
        Dim _QInternoSud As Double
        Dim _QInternoEst As Double
        Dim _xInternoNord As Double
        Dim _yInternoNord As Double
        Dim _xInternoSud As Double
        Dim _yInternoSud As Double


        Dim _PEsternoNord As Point3D
        Dim _PEsternoSud As Point3D
        Dim _QEsternoNord As Double
        Dim _QEsternoSud As Double
        Dim _QEsternoEst As Double
        Dim _xEsternoNord As Double
        Dim _yEsternoNord As Double
        Dim _xEsternoSud As Double
        Dim _yEsternoSud As Double


        Dim _xBordoSuperiore As Double
        Dim _yBordoSuperiore As Double
        Dim _TBordoSuperiore As Double


        Dim eps As Double

        ' Minimum trackers start at Double.MaxValue and the maximum at Double.MinValue, so the
        ' first edge node always replaces them; they are reset to 0 below if no edge ever matched.
        _QInternoNord = 0
        _QInternoSud = 0
        _QInternoEst = 0
        _QEsternoNord = Double.MaxValue
        _QEsternoSud = Double.MaxValue
        _QEsternoEst = 0
        _TBordoSuperiore = Double.MinValue

        'Flussi su Facce
        '__________________________________________________________________
        For Each _VoceB In TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno
            ' Mould-only conditions never contribute here, even when this runs on the mould mesh.
            If (_VoceB.Muffa) Then Continue For

            t1 = _VoceB.PuntoA.x
            t2 = _VoceB.PuntoA.y
            _PEsternoNord = New Point3D(t1, t2)
            t1 = _VoceB.PuntoB.x
            t2 = _VoceB.PuntoB.y
            _PInternoNord = New Point3D(t1, t2)

            ' Each returned pair is (element index, local edge index within that element); the
            ' tolerance is 0.001.
            celle = laFemM.GetEdges(_PEsternoNord, _PInternoNord, 0.001)
            For Each _cell In celle

                laCella = laFemM.Elements(_cell.Item1)
                ' The edge's two local vertex indices are translated into global node numbers
                ' through Connection.
                il1 = laCella.Edges(_cell.Item2).Indices(0)
                il2 = laCella.Edges(_cell.Item2).Indices(1)

                Nord = laCella.Connection(il1)
                Sud = laCella.Connection(il2)

                l1 = laFemM.Vertices(Nord)
                l2 = laFemM.Vertices(Sud)

                ' Edge length serves as the exchange area per unit depth in this 2D model.
                area = l1.DistanceTo(l2)
                normale = New Vector3D(l2.X, l2.Y, 0) - New Vector3D(l1.X, l1.Y, 0)
                normale.Normalize()
                tangente = Vector3D.Cross(normale, normalePiano)

                ' Flux = length / surface resistance × (boundary temperature − mean of the two
                ' end-node temperatures); e.g. R=0.13, length 0.5, boundary 20, nodes at 16 and 18
                ' give 0.5/0.13×3 ≈ 11.54.
                flussoNodo = (1 / _VoceB.RSuperficiale) * area * (_VoceB.Temperatura -
                      (Temperature(Nord) + Temperature(Sud)) / 2)

                Select Case _VoceB.Posizione
                    Case E_POSIZIONE.Sinistra
                        _QInternoSud += flussoNodo

                        If (Not (_VoceB.Vetro)) Then
                            ' Both edge ends are checked, keeping the lower Sz and its
                            ' coordinates; a node shared by adjacent edges is simply compared
                            ' again.
                            If (_QEsternoSud > l1.Sz) Then
                                _QEsternoSud = l1.Sz
                                _xEsternoSud = l1.X
                                _yEsternoSud = l1.Y
                            End If

                            If (_QEsternoSud > l2.Sz) Then
                                _QEsternoSud = l2.Sz
                                _xEsternoSud = l2.X
                                _yEsternoSud = l2.Y
                            End If
                        End If
                    Case E_POSIZIONE.Sopra

                        _QInternoEst += flussoNodo

                    Case E_POSIZIONE.Destra

                        _QInternoNord += flussoNodo

                        If (Not (_VoceB.Vetro)) Then
                            If (_QEsternoNord > l1.Sz) Then
                                _QEsternoNord = l1.Sz
                                _xEsternoNord = l1.X
                                _yEsternoNord = l1.Y
                            End If

                            If (_QEsternoNord > l2.Sz) Then
                                _QEsternoNord = l2.Sz
                                _xEsternoNord = l2.X
                                _yEsternoNord = l2.Y
                            End If
                        End If


                        ' The maximum on this side is tracked even for glazed conditions, unlike
                        ' the minimum above.
                        If (_TBordoSuperiore < l1.Sz) Then
                            _TBordoSuperiore = l1.Sz
                            _xBordoSuperiore = l1.X
                            _yBordoSuperiore = l1.Y
                        End If

                        If (_TBordoSuperiore < l2.Sz) Then
                            _TBordoSuperiore = l2.Sz
                            _xBordoSuperiore = l2.X
                            _yBordoSuperiore = l2.Y
                        End If

                    Case E_POSIZIONE.Sotto

                        ' Picks the local index 0–2 that is neither il1 nor il2, i.e. the triangle
                        ' vertex opposite the edge; two bumps suffice because only two indices can
                        ' collide. Example: il1=0, il2=1 gives 0→1→2; il1=0, il2=2 gives 0→1,
                        ' which then stays 1.
                        Est = 0
                        If (Est = il1) OrElse (Est = il2) Then Est += 1
                        If (Est = il1) OrElse (Est = il2) Then Est += 1

                        Dim epsEst As Integer = laCella.Connection(Est)

                        ' On Sotto edges the flux is recomputed from the material's
                        ' CoeffOfThermalExp, the edge length and the gap between the boundary
                        ' temperature and the opposite vertex, replacing the surface-resistance
                        ' value computed above.
                        flussoNodo = laCella.Material.CoeffOfThermalExp * area * (_VoceB.Temperatura - Temperature(epsEst))
                        _QEsternoEst += flussoNodo
                End Select

            Next

        Next

        ' Sentinels that were never replaced become 0, so callers never see Double.MaxValue or
        ' MinValue.
        If (_QEsternoNord = Double.MaxValue) Then _QEsternoNord = 0
        If (_QEsternoSud = Double.MaxValue) Then _QEsternoSud = 0
        If (_TBordoSuperiore = Double.MinValue) Then _TBordoSuperiore = 0


        flussi = Tuple.Create(_QInternoSud, _QInternoNord, _QInternoEst, _QEsternoEst) 'restituisco solo quelli che mi interessano
        TempMin = Tuple.Create(_QEsternoNord, _xEsternoNord, _yEsternoNord)
        TempEsterna = Tuple.Create(_QEsternoSud, _xEsternoSud, _yEsternoSud)
        TempInterna = Tuple.Create(_TBordoSuperiore, _xBordoSuperiore, _yBordoSuperiore)

    End Sub

    ''' <summary>
    ''' Runs the flux routine on the main mesh and stores its side sums on CalcoloPSI, then derives
    ''' the surface-check temperatures. Under On Error Resume Next a failing statement is skipped,
    ''' so the value it would set keeps its previous content.
    ''' </summary>
    Private Sub Calcolo_FlussiCalore()

        On Error Resume Next

        Dim QInterno, QEsterno As Double
        Dim TSiMin, TSiMax, TSi As Double
        Dim _flussi As Tuple(Of Double, Double, Double, Double) = Nothing
        Dim _tempMin As Tuple(Of Double, Double, Double) = Nothing
        Dim _tempEst As Tuple(Of Double, Double, Double) = Nothing
        Dim _tempInt As Tuple(Of Double, Double, Double) = Nothing

        Calcolo_FlussiCalore(pLaFemMesh, pTemp, _flussi, _tempMin, _tempEst, _tempInt)
        QInterno = _flussi.Item1
        QEsterno = _flussi.Item2
        Dim Qpont = _flussi.Item4

        ' Item1 (Sinistra sum) goes to FlussoE and Item2 (Destra sum) to FlussoI.
        TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.FlussoE = QInterno
        TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.FlussoI = QEsterno

        ' For this archetype the temperature tuples read below stay those of the main mesh run.
        If TERMOLOG.Archivi.Globale.ilPonte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Stellata_Ponti_Interni_2 Then
            'skip 
        Else
            ' Overwrites all tuples, but only the temperature tuples are read after this, so the
            ' stored fluxes remain those of the main mesh.
            Calcolo_FlussiCalore(pLaFemMeshMuffa, pTempMuffa, _flussi, _tempMin, _tempEst, _tempInt)
        End If

        ' Tsi and its point come from the lowest non-glazed Destra node value; Ti below comes from
        ' the highest Destra value.
        TSiMin = _tempMin.Item1

        Dim TSiX = _tempMin.Item2
        Dim TSiY = _tempMin.Item3

        TSiMax = _tempEst.Item1
        TSi = _tempInt.Item1

        TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tsi = TSiMin
        TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.PTsi = New PonteTermicoFEM_Punto(TSiX, TSiY)

        TERMOLOG.Archivi.Globale.ilPonte.GetCondizioni(TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Te, 0, 0, 0, False)

        TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Ti = TSi

        Dim _TiO, _piO, _peO, _TiV, _Tev, _qiO, _qiV As Double

        ' For a bridge over an unheated space, three extra meshes are evaluated, each after
        ' SetCondizioni with a single 1 among its four arguments; the absolute Sinistra, Destra
        ' and Sopra sums become Flusso2, Flusso1 and Flusso3 respectively.
        If (TERMOLOG.Archivi.Globale.ilPonte.PonteSuLocaleNonRiscaldato) Then

            ' The current conditions are read here and passed back to SetCondizioni at the end,
            ' leaving ilPonte as it was found.
            TERMOLOG.Archivi.Globale.ilPonte.GetCondizioni(_TiO, _qiO, _TiV, _qiV, False)

            TERMOLOG.Archivi.Globale.ilPonte.SetCondizioni(1, 0, 0, 0)
            Calcolo_FlussiCalore(pLaFemMesh1, pTemp1, _flussi, _tempMin, _tempEst, _tempInt)
            TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.Flusso2 = System.Math.Abs(_flussi.Item1)

            TERMOLOG.Archivi.Globale.ilPonte.SetCondizioni(0, 1, 0, 0)
            Calcolo_FlussiCalore(pLaFemMesh2, pTemp2, _flussi, _tempMin, _tempEst, _tempInt)
            TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.Flusso1 = System.Math.Abs(_flussi.Item2)

            TERMOLOG.Archivi.Globale.ilPonte.SetCondizioni(0, 0, 1, 0)
            Calcolo_FlussiCalore(pLaFemMesh3, pTemp3, _flussi, _tempMin, _tempEst, _tempInt)
            TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.Flusso3 = System.Math.Abs(_flussi.Item3)

            TERMOLOG.Archivi.Globale.ilPonte.SetCondizioni(_TiO, _qiO, _TiV, _qiV)

        End If

    End Sub

    ''' <summary>
    ''' Returns only the Sinistra flux sum (Item1 of flussi); if an error occurs, flussoest keeps
    ''' the value the caller passed in.
    ''' </summary>
    Private Sub Calcolo_FlussiCalore(ByVal laFemM As FemMesh, ByVal Temperature As ColumnVector,
                                     ByRef flussoest As Double)

        On Error Resume Next
        Dim _flussi As Tuple(Of Double, Double, Double, Double) = Nothing
        Dim _tempMin As Tuple(Of Double, Double, Double) = Nothing
        Dim _tempEst As Tuple(Of Double, Double, Double) = Nothing
        Dim _tempInt As Tuple(Of Double, Double, Double) = Nothing
        Calcolo_FlussiCalore(laFemM, Temperature, _flussi, _tempMin, _tempEst, _tempInt)
        flussoest = _flussi.Item1

    End Sub

    ''' <summary>
    ''' Builds a three-column ListViewItem. The icon is set only when the first column is not blank,
    ''' and subitems keep their own style because UseItemStyleForSubItems is off.
    ''' </summary>
    Private Function CreaRiga(ByVal col1 As String, ByVal col2 As String, ByVal col3 As String, ByVal gruppo As Integer) As ListViewItem
        Dim riga As New ListViewItem
        riga.Text = col1
        riga.ToolTipText = col1
        riga.SubItems.Add(col2)
        riga.SubItems.Add(col3)
        If col1.Trim() <> "" Then
            riga.ImageIndex = 0
            riga.StateImageIndex = 0
        End If
        riga.UseItemStyleForSubItems = False
        Return riga
    End Function

    ''' <summary>
    ''' Assembles and solves the global nodal system with a dense LU decomposition. Each element's
    ''' C+k1 matrix is added at the rows and columns given by its Connection, and its R vector to
    ''' the right-hand side. Both are scaled by 1000, which leaves the solution unchanged.
    ''' Mould-only conditions are included only when muffa is True. Returns Nothing when
    ''' calcoloAnnullato is True on entry.
    ''' </summary>
    Private Shared Function risolviLU(ByVal fm As FemMesh, ByVal calcoloAnnullato As Boolean, ByVal muffa As Boolean) As ColumnVector
        On Error Resume Next

        If calcoloAnnullato Then Return Nothing

        Dim matrice As New SquareMatrix(fm.Vertices.Length)
        Dim termineNoto As New ColumnVector(fm.Vertices.Length)
        Dim maxK As Double = Double.MinValue
        Dim minK As Double = Double.MaxValue
        Dim maxR As Double = Double.MinValue
        Dim minR As Double = Double.MaxValue
        Dim n0, n1, n2 As Integer
        Dim elemento As Heat2
        Dim valore As Double
        Dim riga, colonna As Integer
        Dim scala As Double = 1000
        Dim lu As SquareLUDecomposition

        For i As Integer = 0 To fm.Elements.Length - 1
            If calcoloAnnullato Then Return Nothing

            elemento = fm.Elements(i)
            ' C, k1 and R are read right after this call, so it must run first for each element.
            elemento.CalcStiffness(fm.Vertices, i)

            n0 = elemento.Connection(0)
            n1 = elemento.Connection(1)
            n2 = elemento.Connection(2)

            termineNoto(n0) += elemento.R(0) * scala
            termineNoto(n1) += elemento.R(1) * scala
            termineNoto(n2) += elemento.R(2) * scala

            maxR = Math.Max(maxR, termineNoto(n0))
            maxR = Math.Max(maxR, termineNoto(n1))
            maxR = Math.Max(maxR, termineNoto(n2))
            minR = Math.Min(minR, termineNoto(n0))
            minR = Math.Min(minR, termineNoto(n1))
            minR = Math.Min(minR, termineNoto(n2))

            For j As Integer = 0 To 2
                riga = elemento.Connection(j)
                For k As Integer = 0 To 2
                    colonna = elemento.Connection(k)
                    valore = (elemento.C(j, k) + elemento.k1(j, k)) * scala
                    If valore <> 0 Then
                        matrice(riga, colonna) += valore
                        maxK = Math.Max(maxK, Math.Abs(matrice(riga, colonna)))
                        minK = Math.Min(minK, Math.Abs(matrice(riga, colonna)))
                    End If
                Next
            Next
        Next

        ' Penalty weight: 10000 times the largest absolute assembled entry, e.g. 8 gives 80000.
        ' Adding it to a Sotto node's diagonal, with Temperatura×penalty on its right-hand side,
        ' lets the penalty dominate that row and pins the node close to the boundary temperature.
        maxK *= 10000

        For c As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno.Count - 1
            If Not muffa AndAlso TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c).Muffa Then Continue For

            If TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c).Posizione = E_POSIZIONE.Sotto Then
                With TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c)
                    ' Nodes within 0.001 of the segment. A node on two Sotto segments is penalized
                    ' twice and ends near the average of their temperatures: P·10 + P·20 over 2P
                    ' gives 15.
                    Dim nodi() As Integer = fm.GetNodes(New Point3D(.PuntoA.x, .PuntoA.y), New Point3D(.PuntoB.x, .PuntoB.y), 0.001)
                    For n As Integer = 0 To nodi.Length - 1
                        matrice(nodi(n), nodi(n)) += maxK
                        termineNoto(nodi(n)) += .Temperatura * maxK
                    Next
                End With
            End If
        Next

        lu = matrice.LUDecomposition()
        ' The solution vector follows the fm.Vertices order, one value per node.
        risolviLU = lu.Solve(termineNoto)

        If risolviLU IsNot Nothing Then
            For v As Integer = 0 To fm.Vertices.Length - 1
                If calcoloAnnullato Then Return Nothing

                ' Each value is stored in the node's Stress(2). A six-element array is allocated
                ' first when the node has none.
                If CType(fm.Vertices(v), Node).Stress Is Nothing Then
                    Dim stress(5) As Double
                    CType(fm.Vertices(v), Node).Stress = stress
                End If
                CType(fm.Vertices(v), Node).Stress(2) = risolviLU.Item(v)
            Next
        Else
            MsgBox(My.Resources.Non_sono_riuscito_a_calcolare_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Function

    ''' <summary>
    ''' Same assembly and penalty as risolviLU, but into a sparse matrix. If the sparse solve gives
    ''' Nothing, including when it throws under On Error Resume Next, the system is rebuilt and
    ''' solved by risolviLU.
    ''' </summary>
    Private Shared Function risolviSparsa(ByVal fm As FemMesh, ByVal calcoloAnnullato As Boolean, ByVal muffa As Boolean) As ColumnVector
        On Error Resume Next

        If calcoloAnnullato Then Return Nothing

        Dim matrice As New SparseSquareMatrix(fm.Vertices.Length)
        Dim termineNoto As New ColumnVector(fm.Vertices.Length)
        Dim maxK As Double = Double.MinValue
        Dim minK As Double = Double.MaxValue
        Dim maxR As Double = Double.MinValue
        Dim minR As Double = Double.MaxValue
        Dim n0, n1, n2 As Integer
        Dim elemento As Heat2
        Dim valore As Double
        Dim scala As Double = 1000
        Dim riga, colonna As Integer

        For i As Integer = 0 To fm.Elements.Length - 1
            If calcoloAnnullato Then Return Nothing

            elemento = fm.Elements(i)
            elemento.CalcStiffness(fm.Vertices, i)

            n0 = elemento.Connection(0)
            n1 = elemento.Connection(1)
            n2 = elemento.Connection(2)

            termineNoto(n0) += elemento.R(0) * scala
            termineNoto(n1) += elemento.R(1) * scala
            termineNoto(n2) += elemento.R(2) * scala

            maxR = Math.Max(maxR, termineNoto(n0))
            maxR = Math.Max(maxR, termineNoto(n1))
            maxR = Math.Max(maxR, termineNoto(n2))
            minR = Math.Min(minR, termineNoto(n0))
            minR = Math.Min(minR, termineNoto(n1))
            minR = Math.Min(minR, termineNoto(n2))

            For j As Integer = 0 To 2
                riga = elemento.Connection(j)
                For k As Integer = 0 To 2
                    colonna = elemento.Connection(k)
                    valore = (elemento.C(j, k) + elemento.k1(j, k)) * scala
                    ' Skipping zeros avoids storing explicit zero entries in the sparse matrix.
                    If valore <> 0 Then
                        matrice(riga, colonna) += valore
                        maxK = Math.Max(maxK, Math.Abs(matrice(riga, colonna)))
                        minK = Math.Min(minK, Math.Abs(matrice(riga, colonna)))
                    End If
                Next
            Next
        Next

        maxK *= 10000

        For c As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno.Count - 1
            If Not muffa AndAlso TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c).Muffa Then Continue For

            If TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c).Posizione = E_POSIZIONE.Sotto Then
                With TERMOLOG.Archivi.Globale.ilPonte.CondizioniAlContorno(c)
                    Dim nodi() As Integer = fm.GetNodes(New Point3D(.PuntoA.x, .PuntoA.y), New Point3D(.PuntoB.x, .PuntoB.y), 0.001)
                    For n As Integer = 0 To nodi.Length - 1
                        matrice(nodi(n), nodi(n)) += maxK
                        termineNoto(nodi(n)) += .Temperatura * maxK
                    Next
                End With
            End If
        Next

        Err.Clear()
        risolviSparsa = matrice.Solve(termineNoto)

        If risolviSparsa IsNot Nothing Then
            For v As Integer = 0 To fm.Vertices.Length - 1
                If calcoloAnnullato Then Return Nothing

                If CType(fm.Vertices(v), Node).Stress Is Nothing Then
                    Dim stress(5) As Double
                    CType(fm.Vertices(v), Node).Stress = stress
                End If
                CType(fm.Vertices(v), Node).Stress(2) = risolviSparsa.Item(v)
            Next
        Else
            ' The fallback recomputes every element's stiffness and reassembles the whole system
            ' from scratch.
            risolviSparsa = risolviLU(fm, calcoloAnnullato, muffa)
        End If

    End Function

#End Region

#Region "Fotografa per Stampa"
    ''' <summary>
    ''' Marks the viewport for repaint, then fits all entities with ZoomFit(5).
    ''' </summary>
    Public Sub zoomTutto()

        Me.ViewportLayout1.Invalidate()
        Me.ViewportLayout1.ZoomFit(5)

    End Sub
    ''' <summary>
    ''' Writes three PNGs into folderTemp: png_mesh.png, png_calcolo.png and png_muffa.png. It then
    ''' restores Diagramma, pCalcoloPSI, layer 5 visibility and the camera. Nothing happens when
    ''' folderTemp is empty. Each image passes through the system clipboard and replaces whatever it
    ''' held.
    ''' </summary>
    Public Sub Fotografa()
        On Error Resume Next

        If (TERMOLOG.Archivi.Globale.folderTemp = "") Then Exit Sub

        Dim conta As Integer = Me.ViewportLayout1.Entities.Count
        Dim vecchiaCamera As Camera = Nothing

        Me.ViewportLayout1.SaveView(vecchiaCamera)
        Me.zoomTutto()

        Dim nomeFile As String
        Dim img As Drawing.Image

        ' These three values are put back after the captures, so the user's display settings
        ' survive.
        Dim aidiagramma As Integer = Diagramma
        Dim waspcalcoloPSI As Boolean = pCalcoloPSI
        Dim SuoloON As Boolean = Me.ViewportLayout1.Layers(5).Visible

        Diagramma = E_DIAGRAMMA.Temperatura
        Me.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.Mesh, False)
        ' DoEvents lets the viewport repaint with the new display before the raster copy.
        System.Windows.Forms.Application.DoEvents()
        Me.ViewportLayout1.Layers(5).Visible = False

        ' Width is fixed at 1500 px and height keeps the viewport's aspect ratio: an 800×600
        ' viewport gives 1500×1125.
        Me.ViewportLayout1.CopyToClipboardRaster(New Drawing.Size(1500,
                          1500 * Me.ViewportLayout1.Height / Me.ViewportLayout1.Width))
        nomeFile = IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "png_mesh.png")
        img = Windows.Forms.Clipboard.GetImage()
        img.Save(nomeFile, Drawing.Imaging.ImageFormat.Png)
        img.Dispose()

        ' Calculation picture: the T view with pCalcoloPSI True and layer 5 hidden. The mould
        ' picture below uses the same view with pCalcoloPSI False and layer 5 shown.
        pCalcoloPSI = True
        Me.ViewportLayout1.Layers(5).Visible = False

        Me.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.T, False)
        System.Windows.Forms.Application.DoEvents()
        Me.ViewportLayout1.CopyToClipboardRaster(New Drawing.Size(1500,
                          1500 * Me.ViewportLayout1.Height / Me.ViewportLayout1.Width))
        nomeFile = IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "png_calcolo.png")
        img = Windows.Forms.Clipboard.GetImage()
        img.Save(nomeFile, Drawing.Imaging.ImageFormat.Png)
        img.Dispose()

        pCalcoloPSI = False
        Me.ViewportLayout1.Layers(5).Visible = True

        Me.Cambia_Visualizzazione(ctrCalcolo.E_COSA_VISUALIZZO.T, False)
        System.Windows.Forms.Application.DoEvents()
        Me.ViewportLayout1.CopyToClipboardRaster(New Drawing.Size(1500,
                          1500 * Me.ViewportLayout1.Height / Me.ViewportLayout1.Width))
        nomeFile = IO.Path.Combine(TERMOLOG.Archivi.Globale.folderTemp, "png_muffa.png")
        img = Windows.Forms.Clipboard.GetImage()
        img.Save(nomeFile, Drawing.Imaging.ImageFormat.Png)
        img.Dispose()


        pCalcoloPSI = waspcalcoloPSI
        Diagramma = aidiagramma
        Me.ViewportLayout1.Layers(5).Visible = SuoloON

        ' The saved camera is restored only when one was obtained and entities existed at the
        ' start; otherwise the view is refitted.
        If (Not vecchiaCamera Is Nothing) AndAlso conta > 0 Then
            Me.ViewportLayout1.RestoreView(vecchiaCamera)
        Else
            Me.ViewportLayout1.ZoomFit(5)
            Me.ViewportLayout1.Invalidate()
        End If

        Me.ViewportLayout1.Focus()


    End Sub

#End Region

#Region "Stampa RELAZIONE di CALCOLO"

    ''' <summary>
    ''' Calls Fotografa first so the images exist in folderTemp. PonteTermicoFEM_Stampa then fills
    ''' textControl1 with the report for ilPonte, and its returned string becomes this function's
    ''' result.
    ''' </summary>
    Public Function Stampa() As String
        On Error Resume Next

        Me.Fotografa()

        Dim MiaStampa As New PonteTermicoFEM_Stampa

        ' Moved left by its own width, so it sits outside the visible area while briefly shown for
        ' the report.
        Me.textControl1.Left = -textControl1.Width

        Me.textControl1.Visible = True
        Me.textControl1.Text = ""
        Stampa = MiaStampa.Stampa(Me.textControl1,
                             TERMOLOG.Archivi.Globale.folderTemp,
                             TERMOLOG.Archivi.Globale.ilPonte)
        Me.textControl1.Visible = False

    End Function

    Private Sub SistemaProgress()


    End Sub

#End Region

End Class
