' Turns the polygons of ilPonte into a finite-element mesh and sets up the heat problem solved on
' it, with a few viewport display helpers alongside. The asynchronous entry points prepare the UI
' and start a background worker. Calcolo_CalcolaMesh triangulates the polygons with TriangleNet4,
' tags each triangle with the index of its polygon, refines the result and converts it into
' Eyeshot FemMesh objects whose elements are wrapped as heat2. Each polygon's material carries its
' conductivity and a glass mark, and Calcolo_ImponiCondizioniAlContorno reads that mark while
' applying convection to mesh edges near each boundary segment. pCalcoloAnnullato is shared by
' meshing, boundary setup and solving, and stops the later steps once it is set.
Imports Meta.Numerics.Matrices
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.Globale
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Fem
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.ComponentModel
Imports TriangleNet4
Imports TriangleNet4.Geometry
Imports TriangleNet4.Meshing
Imports TriangleNet4.Tools
Imports System.Drawing
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper
Imports TERMOLOG.Strumenti.Programma

Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Creates a new hidden, non-selectable point on the pTemperatura layer and keeps it in
    ''' pPuntoSnap, replacing the previous reference. On Error Resume Next swallows failures, so
    ''' every remaining step still runs.
    ''' </summary>
    Private Sub AggiungiPunto()
        On Error Resume Next
        pPuntoSnap = Nothing
        pPuntoSnap = New devDept.Eyeshot.Entities.Point(0, 0, 0.3, 8)
        pPuntoSnap.LayerName = pTemperatura
        pPuntoSnap.Color = Color.Gray
        pPuntoSnap.ColorMethod = colorMethodType.byLayer
        pPuntoSnap.Visible = False
        pPuntoSnap.Selectable = False
        pPuntoSnap.EntityData = ";"
        ViewportLayout1.Entities.Add(pPuntoSnap)
        ViewportLayout1.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' The mode alone is not enough: the icon and grid settings are reapplied and the control is
    ''' invalidated, so the new mode is drawn at once.
    ''' </summary>
    Public Sub SetDisplayMode(displayType As displayType)
        Me.ViewportLayout1.ActiveViewport.DisplayMode = displayType
        SetBackgroundStyleAndColor()
        ViewportLayout1.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the background style and color
    ''' </summary>
    Public Sub SetBackgroundStyleAndColor()

        ViewportLayout1.ActiveViewport.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ActiveViewport.ViewCubeIcon.Lighting = False
        ViewportLayout1.ActiveViewport.Grid.Visible = False
        ' The icon and grid changes reach the drawn UI only after CompileUserInterfaceElements
        ' rebuilds those elements.
        ViewportLayout1.CompileUserInterfaceElements()
    End Sub

    ''' <summary>
    ''' Le tre routine qua sotto per passare dalla geometria al calcolo
    ''' </summary>

    Public Sub Calcolo_CalcolaMeshAsincrono()
        On Error Resume Next
        Dim errori As List(Of String) = Nothing
        Dim esito = PonteTermicoFEMHelper.Analizza(ilPonte, errori)
        ' The cancel flag is reset before a new run, so a cancellation from an earlier run does
        ' not stop this one.
        pCalcoloAnnullato = False
        ' When validation fails nothing is meshed: the user is told, and MostraErrori lets
        ' listeners show the problems.
        If Not esito Then
            MsgBox(My.Resources.Ci_sono_dei_problemi_che_devi_, vbInformation, My.Resources.Attenzione)
            'MOSTRAMI I PROBLEMI!
            RaiseEvent MostraErrori()
        Else
            lblProgress.Text = My.Resources.Determinazione_della_mesh_di_c
            ViewportLayout1.Visible = False
            PanelProgress.Visible = True
            gridRis.RowCount = 0
            ' DoEvents lets the hidden viewport and the progress panel repaint before the worker
            ' starts.
            Application.DoEvents()
            SistemaProgress()
            ' Meshing continues on BackgroundWorker1, so the UI stays responsive.
            BackgroundWorker1.RunWorkerAsync()

        End If


    End Sub
    ''' <summary>
    ''' qualeFemMesh receives the result and AreaMaxMesh caps the triangle area. With raddoppia set,
    ''' a finer pass is made, the quality record is not updated and the four extra FemMesh fields
    ''' are not rebuilt.
    ''' </summary>
    Public Sub Calcolo_CalcolaMesh(ByRef qualeFemMesh As FemMesh, AreaMaxMesh As Double, raddoppia As Boolean)
        On Error Resume Next
        ''' trova gli estremi del ponte
        ''' E moltiplicalo per il fattore zoom estetico
        ''' crea una mesh sull'intero rettangolo:
        ''' trova i baricentri delti triangoli che cadono all'interno di qualche poligono
        ''' elimina gli altri triangoli, e crea la mesh relativa
        ''' 
        ''' AL MOMENTO NON TIRO FUORI GLI SPESSORI :(

        PonteTermicoFEMHelper.AggiungiPunti(ilPonte)

        ' Counts attempts. Attempt 1 uses whatever pTipoTriangoli holds on entry, attempt 2
        ' switches to Incremental and attempt 3 to SweepLine. After the third failure the loop
        ' gives up with mesh set to Nothing.
        Dim tintTipoTriangoli As Integer = 1
        Dim mesh As TriangleNet4.Mesh
        Dim Q As TriangleNet4.Geometry.Point = Nothing
        ' Offset applied on each axis when probing for a point just inside a polygon, next to its
        ' first vertex.
        Dim delta As Double = 0.0000707
        PonteTermicoFEMHelper.RimuoviAreeNulle(ilPonte)

        Do
            ' A new mesh and input geometry are built on every attempt, so a failed triangulation
            ' leaves nothing behind for the retry.
            mesh = New TriangleNet4.Mesh(New Behavior(False, 20))
            ' Mesh the rectangle with no angles smaller than 30 degrees
            mesh.Behavior.Quality = True
            mesh.Behavior.MinAngle = 30
            mesh.Behavior.MaxAngle = 120
            mesh.Behavior.MaxArea = AreaMaxMesh
            mesh.Behavior.ConformingDelaunay = True
            ' pTipoTriangoli is a field, so an algorithm chosen by a retry stays in effect for
            ' later calls.
            mesh.Behavior.Algorithm = pTipoTriangoli
            Dim geometry As InputGeometry = New InputGeometry()

            ' Maps each distinct rounded point to its position in geometry. A corner shared by
            ' adjacent polygons is added once, and both polygons' segments refer to that same
            ' vertex.
            Dim index As Dictionary(Of TriangleNet4.Geometry.Point, Int32) = New Dictionary(Of TriangleNet4.Geometry.Point, Int32)()
            Dim count As Int32 = 0
            Dim px1, py1 As Double
            Dim P As TriangleNet4.Geometry.Point = Nothing
            Dim k As Integer = 1
            Dim Vx As New List(Of Point2D)

            ' Called on every attempt before any polygon's PuntiDiCalcolo are read.
            ilPonte.DeterminaPuntiDICalcolo()


            For i As Integer = 0 To ilPonte.Poligoni.Count - 1
                Vx.Clear()
                For j As Integer = 0 To ilPonte.Poligoni(i).PuntiDiCalcolo.Count - 1
                    ' Points are rounded to 8 decimals before lookup and insertion, so one corner
                    ' seen with tiny floating differences maps to one key; e.g. 0.123456789 and
                    ' 0.1234567891 both become 0.12345679.
                    px1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j).x, 8)
                    py1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j).y, 8)

                    P = New TriangleNet4.Geometry.Point(px1, py1)
                    Vx.Add(New Point2D(px1, py1))
                    If Not index.ContainsKey(P) Then

                        geometry.AddPoint(px1, py1)

                        index.Add(P, count)
                        count = count + 1
                    End If
                Next
                ' Built from the same rounded points; it is used only to test whether the region
                ' seed falls inside the polygon.
                Dim Poli As devDept.Geometry.Polygon2D = New devDept.Geometry.Polygon2D(Vx)
                Poli.UpdateBoundingRect()


                ' Each segment joins consecutive points and carries the polygon index i as its
                ' marker. k keeps the index of the first point so the closing segment can return
                ' to it.
                For j As Integer = 0 To ilPonte.Poligoni(i).PuntiDiCalcolo.Count - 2
                    px1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j).x, 8)
                    py1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j).y, 8)
                    P = New TriangleNet4.Geometry.Point(px1, py1)
                    px1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j + 1).x, 8)
                    py1 = Math.Round(ilPonte.Poligoni(i).PuntiDiCalcolo(j + 1).y, 8)
                    Q = New TriangleNet4.Geometry.Point(px1, py1)
                    ' Every point was added in the loop above, so this check only guards the
                    ' dictionary lookups.
                    If index.ContainsKey(P) AndAlso index.ContainsKey(Q) Then
                        If j = 0 Then
                            k = index(P)
                        End If
                        geometry.AddSegment(index(P), index(Q), i)
                    End If
                Next

                ' chiudi il poligono
                geometry.AddSegment(index(Q), k, i)
                ' cerca un punto "dentro" il poligono

                For j As Integer = 1 To 4
                    ' The probe starts at the first vertex and moves diagonally by delta in four
                    ' directions in turn. The first probe inside the polygon becomes a region seed
                    ' with attribute i, which is how that polygon's triangles get Region = i; if
                    ' no probe is inside, no region is added.
                    Dim Pr As Point2D = New Point2D(Vx(0).X, Vx(0).Y)
                    Select Case j
                        Case 1
                            Pr.X += delta
                            Pr.Y += delta
                        Case 2
                            Pr.X -= delta
                            Pr.Y += delta
                        Case 3
                            Pr.X -= delta
                            Pr.Y -= delta
                        Case 4
                            Pr.X += delta
                            Pr.Y -= delta
                    End Select
                    If Poli.IsPointInside(Pr) Then
                        geometry.AddRegion(Pr.X, Pr.Y, i)
                        Exit For
                    End If
                Next

            Next
            BackgroundWorker1.ReportProgress(0, "calcolo mesh: " & mesh.Behavior.Algorithm.ToString)
            ' With On Error Resume Next active, Err is cleared so the check below reflects only a
            ' failure inside Triangulate.
            Err.Clear()
            mesh.Triangulate(geometry)
            If Err.Number <> 0 Then
                If tintTipoTriangoli < 3 Then
                    tintTipoTriangoli += 1
                    ' Picks the algorithm for the next attempt: a count of 2 gives Incremental and
                    ' 3 gives SweepLine.
                    pTipoTriangoli = IIf(tintTipoTriangoli = 2, TriangulationAlgorithm.Incremental, TriangulationAlgorithm.SweepLine)
                Else
                    mesh = Nothing
                    Exit Do
                End If

            Else
                Exit Do
            End If
        Loop


        Dim quality As QualityMeasure
        ' When every attempt failed, the user is told and pCalcoloAnnullato stops later steps;
        ' qualeFemMesh is left as it was.
        If mesh Is Nothing Then
            MsgBox(My.Resources.Non_riesco_a_determinare_la_me, vbInformation, My.Resources.Attenzione)
            pCalcoloAnnullato = True
            Exit Sub
        Else


            ' Index saved triangles.
            mesh.Renumber()
            ' The first refinement applies the global angle and MaxArea limits.
            mesh.Refine()


            ' Test quality of the mesh to get minimum triangle area


            quality = New QualityMeasure()
            quality.Update(mesh)
            ' The target for densified polygons is 1.25 times the smallest triangle now present;
            ' e.g. with AreaMinimum 0.0004, every triangle of an Infittimento polygon gets a limit
            ' of 0.0005.
            Dim areaMin = 1.25 * quality.AreaMinimum

            Dim areaAverage = (quality.AreaMinimum + quality.AreaMaximum) / 2
            Dim infittimenti As Boolean = False

            For Each t As TriangleNet4.Data.Triangle In mesh.Triangles

                ' t.Region is the polygon index given by the region seed, which is why it can
                ' index ilPonte.Poligoni directly.
                If ilPonte.Poligoni(t.Region).Infittimento Then
                    t.Area = areaMin
                    infittimenti = True
                End If

            Next

            If infittimenti Then
                ' VarArea makes Refine honour the per-triangle Area limits set above. The minimum
                ' angle is relaxed so those limits can be met.
                mesh.Behavior.VarArea = True
                mesh.Behavior.MinAngle = 25 '20% minore di quella in esempio del progetto TriangleNet per vincolare l'area
                ' Refine the mesh with the new imposed area constraints.
                mesh.Refine()
                ' Index saved triangles.
                mesh.Renumber()
            End If
        End If
        If raddoppia Then
            BackgroundWorker1.ReportProgress(0, "raddoppio mesh: " & mesh.Behavior.Algorithm.ToString)

            For Each t In mesh.Triangles
                ' Signed area by the shoelace formula, positive for counter-clockwise corners. For
                ' (0,0),(1,0),(0,1) the sum is 1, so a = 0.5 and the new limit is 0.5/1.25 = 0.4,
                ' forcing each triangle to shrink.
                Dim a As Double = t.GetVertex(0).X * t.GetVertex(1).Y
                a += t.GetVertex(0).Y * t.GetVertex(2).X
                a += t.GetVertex(1).X * t.GetVertex(2).Y
                a -= t.GetVertex(2).X * t.GetVertex(1).Y
                a -= t.GetVertex(2).Y * t.GetVertex(0).X
                a -= t.GetVertex(1).X * t.GetVertex(0).Y
                a /= 2

                ' A triangle with negative signed area (clockwise corners) keeps the limit it
                ' already had.
                If a < 0 Then
                    Continue For
                End If
                t.Area = a / 1.25
            Next
            mesh.Behavior.VarArea = True
            mesh.Behavior.MinAngle = 25 '20% minore di quella in esempio del progetto TriangleNet per vincolare l'area
            ' Refine the mesh with the new imposed area constraints.
            mesh.Refine()
            ' Index saved triangles.
            mesh.Renumber()

        End If

        ' andrebbe fatto un secondo test qualità dopo aver imposto le aree minime
        quality.Update(mesh)
        ' In the finer pass, ilPonte.QualitaMESH is left untouched, so it keeps describing the
        ' ordinary mesh.
        If raddoppia Then
            'niente qualità per visualizzare
        Else
            ilPonte.QualitaMESH.AreaMassima = quality.AreaMaximum
            ilPonte.QualitaMESH.AreaMinima = quality.AreaMinimum
            ilPonte.QualitaMESH.AlphaAverage = quality.AlphaAverage
            ilPonte.QualitaMESH.NumeroTriangoli = mesh.Triangles.Count
        End If


        ' Vertices are listed in enumeration order with z = 0. The corner numbers P0, P1 and P2
        ' used below are taken directly as positions in this list.
        Dim punti As List(Of Point3D) = New List(Of Point3D)()
        For Each v As TriangleNet4.Data.Vertex In mesh.Vertices
            punti.Add(New Point3D(v.X, v.Y, 0))
        Next

        ' cerca le mesh identificando la regione a cui appartengono
        Dim tria(0) As List(Of IndexTriangle)

        ' Groups triangles by region index, growing the array with ReDim Preserve up to the
        ' highest region seen. A region with no triangles keeps a Nothing slot.
        For Each tr As TriangleNet4.Data.Triangle In mesh.Triangles
            If tr.Region > tria.GetUpperBound(0) Then
                ReDim Preserve tria(tr.Region)
            End If
            If tria(tr.Region) Is Nothing Then
                tria(tr.Region) = New List(Of IndexTriangle)
            End If
            tria(tr.Region).Add(New IndexTriangle(tr.P0, tr.P1, tr.P2))
        Next

        ' The options string is split on "|". When field 2 is "1", field 3 is read as an upper
        ' bound on the conductivity of every material.
        Dim staSotto() As String = Get_WizardPonteOpzioniFEM.Split("|")
        Dim minCond As Double
        Dim leggoCond As Boolean
        If staSotto(2) = "1" Then
            minCond = CDbl(staSotto(3))
            leggoCond = True
        End If

        ' materiali: array che va da zero a ilPonte.Poligoni.Count-1, zero incluso....vedi sopra
        ' NON CAMBIARE QUESTA COSA!!
        Dim Materiali(ilPonte.Poligoni.Count - 1) As devDept.Graphics.Material
        ' One material per polygon, so that tria(i) gets material i. CoeffOfThermalExp carries the
        ' material's Lambda, capped at minCond when the option is on; e.g. with a cap of 2, a
        ' Lambda of 50 is used as 2 while 0.8 is kept.
        For i As Integer = 0 To ilPonte.Poligoni.Count - 1
            Materiali(i) = New devDept.Graphics.Material
            Materiali(i).ElementThickness = 1
            Materiali(i).CoeffOfThermalExp = ilPonte.Poligoni(i).Materiale.Lambda
            If leggoCond Then
                If Materiali(i).CoeffOfThermalExp > minCond Then
                    Materiali(i).CoeffOfThermalExp = minCond
                End If
            End If
            Materiali(i).ElementType = elementType.Tria3
            ' Glass is marked "v" and everything else "n". The boundary setup reads this mark to
            ' choose the interior surface resistance.
            Materiali(i).Description = IIf(ilPonte.Poligoni(i).Materiale.isVetro, "v", "n")
        Next
        Dim ma As devDept.Eyeshot.Entities.Mesh
        ' ma starts as the region-0 mesh; NewMethod converts it with material 0 and merges the
        ' other regions into the result.
        ma = New devDept.Eyeshot.Entities.Mesh(punti, tria(0))
        ' Convert to classic Finite Element Mesh (FemMesh)
        BackgroundWorker1.ReportProgress(0, "conversione mesh: " & mesh.Behavior.Algorithm.ToString)

        ' NewMethod takes m ByRef and reassigns it, which is why a fresh region-0 mesh is built
        ' before each further conversion below.
        NewMethod(qualeFemMesh, punti, tria, Materiali, ma)
        '' retrocompatibilità
        If Not raddoppia Then
            ' Outside the finer pass, the same vertices and region groups are also converted into
            ' four more FemMesh fields, each built separately from the same data.
            ma = New devDept.Eyeshot.Entities.Mesh(punti, tria(0))
            NewMethod(pLaFemMesh1, punti, tria, Materiali, ma)
            ma = New devDept.Eyeshot.Entities.Mesh(punti, tria(0))
            NewMethod(pLaFemMesh2, punti, tria, Materiali, ma)
            ma = New devDept.Eyeshot.Entities.Mesh(punti, tria(0))
            NewMethod(pLaFemMesh3, punti, tria, Materiali, ma)
            ma = New devDept.Eyeshot.Entities.Mesh(punti, tria(0))
            NewMethod(pLaFemMeshMuffa, punti, tria, Materiali, ma)
        End If

        ' converti nella mesh speciale per fare il calcolo....
        Dim cc As Integer = 0
        ' Each element is replaced at its own position by a heat2 built from it. Element indices,
        ' which GetEdges returns during boundary setup, therefore keep pointing at the same
        ' triangles.
        For Each el As Fem.Element In qualeFemMesh.Elements
            el = New heat2(el)
            qualeFemMesh.Elements(cc) = el
            cc += 1
        Next
        If Not raddoppia Then
            cc = 0
            For Each el As Fem.Element In pLaFemMesh1.Elements
                el = New heat2(el)
                pLaFemMesh1.Elements(cc) = el
                cc += 1
            Next
            cc = 0
            For Each el As Fem.Element In pLaFemMesh2.Elements
                el = New heat2(el)
                pLaFemMesh2.Elements(cc) = el
                cc += 1
            Next
            cc = 0
            For Each el As Fem.Element In pLaFemMesh3.Elements
                el = New heat2(el)
                pLaFemMesh3.Elements(cc) = el
                cc += 1
            Next
            cc = 0
            For Each el As Fem.Element In pLaFemMeshMuffa.Elements
                el = New heat2(el)
                pLaFemMeshMuffa.Elements(cc) = el
                cc += 1
            Next
        End If

        qualeFemMesh.Selectable = True

    End Sub

    ''' <summary>
    ''' Builds the FemMesh from region 0 with materiali(0), then merges in the FemMesh of each
    ''' non-empty region i with materiali(i), and hands the result back through qualeFemMesh.
    ''' </summary>
    Private Shared Sub NewMethod(ByRef qualeFemMesh As FemMesh, punti As List(Of Point3D), tria() As List(Of IndexTriangle), materiali() As devDept.Graphics.Material, ByRef m As devDept.Eyeshot.Entities.Mesh)
        On Error Resume Next
        qualeFemMesh = New FemMesh()
        ' The empty FemMesh created on the line above is replaced by the conversion result.
        qualeFemMesh = m.ConvertToFemMesh(materiali(0), False)
        qualeFemMesh.Color = Color.FromArgb(160, 160, 160)
        qualeFemMesh.ColorMethod = colorMethodType.byLayer
        qualeFemMesh.ElementEdgeColor = Color.Gray
        Dim c As Integer
        ' Materials are taken by region index, so each region group uses the material of its
        ' own polygon even when some regions have no triangles.
        For i As Integer = 1 To tria.GetUpperBound(0)
            If tria(i) Is Nothing Then
                Continue For
            End If
            m = New devDept.Eyeshot.Entities.Mesh(punti, tria(i))
            c += 1
            qualeFemMesh.MergeWith(m.ConvertToFemMesh(materiali(i), False), True)
        Next
    End Sub


    ''' <summary>
    ''' Every call first resets to the top view with rotation off and layer 6 hidden. Only TRED
    ''' turns layer 6 back on, with an isometric, rotatable view.
    ''' </summary>
    Public Sub Cambia_Visualizzazione(Cosa As E_COSA_VISUALIZZO, frecce As Boolean)
        On Error Resume Next
        ViewportLayout1.SetView(viewType.Top)
        ViewportLayout1.ActiveViewport.Rotate.Enabled = False
        ViewportLayout1.Layers(6).Visible = False
        Select Case Cosa
            Case E_COSA_VISUALIZZO.Geometria
                'mi metto nella visualizzazione corretta.....
                SetDisplayMode(displayType.Flat)

            Case E_COSA_VISUALIZZO.Mesh
                ' anche qui..
                SetDisplayMode(displayType.Wireframe)

            Case E_COSA_VISUALIZZO.T
                ' sono nel grafico delle temperature
                SetDisplayMode(displayType.Rendered)

            Case E_COSA_VISUALIZZO.TMESH
                ' sono nel grafico delle temperature (con mesh)
                SetDisplayMode(displayType.Shaded)

            Case E_COSA_VISUALIZZO.TRED
                ViewportLayout1.Layers(6).Visible = True
                ViewportLayout1.SetView(viewType.Isometric)
                ViewportLayout1.ActiveViewport.Rotate.Enabled = True
                ViewportLayout1.ActionMode = actionType.Rotate
                ViewportLayout1.Cursor = Cursors.Cross

                SetDisplayMode(displayType.Rendered)
        End Select
        ' Existing arrows are removed before new ones are added, so repeated calls do not pile
        ' them up. The arrows come from pLaFemMesh with pTemp when pCalcoloPSI is set, otherwise
        ' from the mould mesh with pTempMuffa.
        If frecce Then
            Calcolo_EliminaFreccie()
            If pCalcoloPSI Then
                Disegno_AggiungiFrecce(pLaFemMesh, pTemp)
            Else
                Disegno_AggiungiFrecce(pLaFemMeshMuffa, pTempMuffa)
            End If

        End If
        ' Layer 3 follows frecce, so a call without arrows hides any arrows already drawn.
        ViewportLayout1.Layers(3).Visible = frecce
        ViewportLayout1.Invalidate()

    End Sub


    ''' <summary>
    ''' Does anything only when CalcolaSubito is set. maifatto makes the switch to the temperature
    ''' diagram and the CambiataVisualizzazione event happen once, while asynchronous meshing starts
    ''' on every such call.
    ''' </summary>
    Public Sub New_Load()
        ' qui posso inserire il codice da eseguire
        ' ogni volta che attivo il calcolo....
        On Error Resume Next
        ' ma faccio la cosa solo se mi comporto a sussulti....
        If CalcolaSubito Then
            If maifatto Then
                maifatto = False
                'sicuramente il bottone "nuova visuale è premuto"....
                Diagramma = E_DIAGRAMMA.Temperatura
                Cambia_Visualizzazione(E_COSA_VISUALIZZO.T, False)
                RaiseEvent CambiataVisualizzazione(E_COSA_VISUALIZZO.T)
            End If
            Calcolo_CalcolaMeshAsincrono()
        End If
    End Sub

#Region "calcola la temperatura"


    ''' <summary>
    ''' Same UI sequence as the asynchronous meshing, but for the temperature solve on
    ''' BackgroundWorker2, with no validation or cancel reset first.
    ''' </summary>
    Public Sub Calcolo_RisolviFourierAsincrono()
        ' faccio partire il calcolo in modalità asincrona, con backgroundworker
        ' in questa soluzione, evito che il sofware sia "bloccato" durante il calcolo
        lblProgress.Text = My.Resources.Calcolo_delle_temperature_in_c
        ViewportLayout1.Visible = False
        PanelProgress.Visible = True
        SistemaProgress()
        Application.DoEvents()
        BackgroundWorker2.RunWorkerAsync()

    End Sub


    ''' <summary>
    ''' Boundary conditions are applied first because they are written into the elements of
    ''' qualeFemMesh that the solver reads. pRis is cleared before solving, so a failed solve leaves
    ''' Nothing, which raises Analizza.
    ''' </summary>
    Private Sub Calcolo_RisolviFourier(qualeFemMesh As FemMesh, ByRef pRis As ColumnVector, cosaCalcolo As E_COSA_CALCOLO, muffa As Boolean)
        On Error Resume Next
        Calcolo_ImponiCondizioniAlContorno(qualeFemMesh, cosaCalcolo, muffa)
        ' ricavo un vettore con le temperature nodali
        If pCalcoloAnnullato Then Exit Sub
        pRis = Nothing
        pRis = risolviSparsa(qualeFemMesh, pCalcoloAnnullato, muffa)
        If pRis Is Nothing Then
            RaiseEvent Analizza()
        End If
    End Sub


    Private Sub Calcolo_ImponiCondizioniAlContorno(qualeFemMesh As FemMesh, cosaCalcolo As E_COSA_CALCOLO, muffa As Boolean)
        On Error Resume Next

        ' muffa stays True only when ilPonte has DoppioCalcolo and its surface check asks for a
        ' different Rsi. Otherwise conditions marked Muffa are skipped and no Rsi override
        ' happens.
        If Not ilPonte.DoppioCalcolo Then
            muffa = False
        Else
            If Not ilPonte.VerificaSuperficiale.ApplicaRsiDiversa Then
                muffa = False
            End If
        End If
        ' verifico quali sono le condizioni al contorno imposte e le applico con il metodo SetConvection
        ' la cosa da fare è ricavare i nodi della mesh presenti ad una distanza inferiore, diciamo, a 0.001
        ' dal punto indicato dalle mie condizioni al contorno, e poi applicare loro la proprietà SetConvection
        ' alla prossima

        Dim el As heat2
        For i As Integer = 0 To ilPonte.CondizioniAlContorno.Count - 1
            ' Checked for each condition, so a cancellation stops the setup between conditions.
            If pCalcoloAnnullato Then Exit Sub
            Dim C As PonteTermicoFEM_CondizioneAlContorno = ilPonte.CondizioniAlContorno(i)
            If Not muffa AndAlso C.Muffa Then Continue For

            Dim applicaRsiDiversa As Boolean = False
            Dim tmp As Double
            Dim RSi As Double
            ' TUTTO uses each condition's real temperature. ESTERNO, INTERNO and ZNR set
            ' temperature 1 on conditions of the matching position and 0 on the others, so the
            ' solution is the response to that side alone.
            Select Case cosaCalcolo
                Case E_COSA_CALCOLO.TUTTO
                    tmp = C.Temperatura
                    RSi = C.RSuperficiale
                    If muffa Then
                        ' Only the full calculation with muffa, and only for interior conditions,
                        ' replaces RSuperficiale with a fixed value per material below.
                        If C.Posizione = E_POSIZIONE.INTERNO Then
                            applicaRsiDiversa = True
                        End If
                    End If
                Case E_COSA_CALCOLO.ESTERNO
                    RSi = C.RSuperficiale
                    If C.Posizione = E_POSIZIONE.ESTERNO Then
                        tmp = 1
                    Else
                        tmp = 0
                    End If
                Case E_COSA_CALCOLO.INTERNO
                    RSi = C.RSuperficiale
                    If C.Posizione = E_POSIZIONE.INTERNO Then
                        tmp = 1
                    Else
                        tmp = 0
                    End If
                Case E_COSA_CALCOLO.ZNR
                    RSi = C.RSuperficiale
                    If C.Posizione = E_POSIZIONE.ZNR Then
                        tmp = 1
                    Else
                        tmp = 0
                    End If

                Case Else
                    RSi = C.RSuperficiale
            End Select

            Dim P1 As New Point3D(C.PuntoA.x, C.PuntoA.y)
            Dim P2 As New Point3D(C.PuntoB.x, C.PuntoB.y)

            ' Returns (element index, local edge) pairs for element edges lying within 0.001 of
            ' the segment P1–P2.
            Dim Lista As Tuple(Of Integer, Integer)() = qualeFemMesh.GetEdges(P1, P2, 0.001)
            ' ora applica la temperatura da imporre al bordo....
            Dim RSui As Double
            For Each ed In Lista
                el = qualeFemMesh.Elements(ed.Item1)
                If applicaRsiDiversa Then
                    ' The value is chosen per edge from the element touching it: 0.13 for glass
                    ' ("v"), 0.25 for everything else.
                    If el.Material.Description = "v" Then
                        RSi = 0.13
                    Else
                        RSi = 0.25
                    End If
                End If
                ' The convection coefficient is the inverse of the surface resistance, so 0.13
                ' gives about 7.69 and 0.25 gives 4. A zero or negative resistance uses 1000, a
                ' very high coefficient that holds the edge close to tmp.
                If RSi > 0 Then
                    RSui = 1 / RSi
                Else
                    RSui = 1000
                End If

                ' el is the heat2 already stored in the mesh, so the convection lands on local
                ' edge Item2 of that element. This relies on every element having been wrapped as
                ' heat2 when the mesh was built.
                el.SetConvection(ed.Item2, RSui, tmp, qualeFemMesh.Vertices)
            Next

        Next
    End Sub

#End Region


End Class
