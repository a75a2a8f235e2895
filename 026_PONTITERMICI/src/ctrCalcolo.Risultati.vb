#Region "Imports"

Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities

#End Region

Partial Public Class ctrCalcolo
    Inherits UserControl

#Region "Variabili risultanti calcolo"

    ''' <summary>
    ''' Works only when a temperature solution exists. It derives a scale from the bridge's bounding
    ''' box and the temperature difference, sets up a Mesh's drawing properties, and hides viewport
    ''' layer 6.
    ''' </summary>
    Public Sub Calcolo_CreaSuperficie()


        'crea superificie
        'sui risultati


        On Error Resume Next


        If pTemp Is Nothing Then Exit Sub

        Dim unM As Double = 1
        Dim L As New List(Of devDept.Geometry.PointRGB)(pLaFemMesh.Vertices.Length - 1)
        Dim tri As New List(Of devDept.Geometry.SmoothTriangle)
        Dim la As New Mesh
        Dim r As RectangleF = TERMOLOG.Archivi.Globale.ilPonte.getBoundingBox
        ' The scale is twice the smaller box side divided by the inside-outside temperature
        ' difference. For example, a 0.5 by 0.3 box with 20 °C inside and -5 °C outside gives 0.6
        ' / 25 = 0.024.
        unM = Math.Min(r.Width, Math.Abs(r.Height)) * 2
        unM = unM / (TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna - TERMOLOG.Archivi.Globale.ilPonte.TemperaturaEsterna)
        la.NormalAveragingMode = Mesh.normalAveragingType.Averaged
        la.LineTypeMethod = colorMethodType.byEntity
        la.LineWeight = 0.25
        la.LightWeight = True

        ViewportLayout1.Layers(6).Visible = False

    End Sub

    ''' <summary>
    ''' Solves the heat flow twice, once on pLaFemMesh with pTemp and once on pLaFemMeshDoppio with
    ''' pTempDoppio. The percentage gap between the two becomes the solution-difference row of the
    ''' results table.
    ''' </summary>
    Private Sub Calcolo_VerificaSoluzione()
        'verrà richiamato semprer
        'qualora si desideri utilizzare la stima della soluzione chiusa all'interno dell'errore
        'si può impostare la mesh lunga(maglia fissa di 1 mm già arricchita all'inizio); lo scambio di temperatura calcolato
        'rispetto alla mesh finale lunga servirò per dare ed avere una idea dell'ipotetica soluzione
        On Error Resume Next
        Dim Qpsi1 As Double
        Dim QpsiDoppio As Double

        ' Calcolo_FlussiCalore writes the total flow of each mesh into the third argument, Qpsi1
        ' here and QpsiDoppio below.
        Calcolo_FlussiCalore(pLaFemMesh, pTemp, Qpsi1)


        Calcolo_FlussiCalore(pLaFemMeshDoppio, pTempDoppio, QpsiDoppio)



        ' The gap is relative to the doubled-mesh flow. For example, 10 W against 9.8 W gives 100
        ' * 0.2 / 10 = 2 %. When QpsiDoppio is zero, pPercDiffSoluzioni keeps its previous value.
        If QpsiDoppio <> 0 Then
            pPercDiffSoluzioni = 100 * (QpsiDoppio - Qpsi1) / QpsiDoppio
        End If

    End Sub
    ''' <summary>
    ''' Averages element heat fluxes onto the mesh nodes: Stress(0) and Stress(1) hold the X and Y
    ''' components and Stress(3) holds the magnitude. The sums add onto whatever the nodes already
    ''' hold, so they expect those slots to start at zero.
    ''' </summary>
    Private Sub Calcolo_SxSy(ByVal qualeFemMesh As FemMesh,
        leTemp As Meta.Numerics.Matrices.ColumnVector)
        On Error Resume Next


        Dim nn(qualeFemMesh.Vertices.Length - 1) As Double
        Dim na, nb, nc As devDept.Eyeshot.Fem.Node
        Dim ris() As Double = leTemp.ToArray()
        Dim i As Integer

        ' First pass: each element computes its flux from the whole temperature vector, which
        ' fills e.Q for the pass below.
        For Each e As heat2 In qualeFemMesh.Elements
            e.CalcFlux(ris)
        Next

        ' Second pass: each triangle adds its flux to its three corner nodes and counts the
        ' contribution in nn, indexed like Vertices.
        For Each e As heat2 In qualeFemMesh.Elements
            na = qualeFemMesh.Vertices(e.Connection(0))
            nb = qualeFemMesh.Vertices(e.Connection(1))
            nc = qualeFemMesh.Vertices(e.Connection(2))

            na.Stress(0) += e.Q.X : nb.Stress(0) += e.Q.X : nc.Stress(0) += e.Q.X
            na.Stress(1) += e.Q.Y : nb.Stress(1) += e.Q.Y : nc.Stress(1) += e.Q.Y

            nn(e.Connection(0)) += 1
            nn(e.Connection(1)) += 1
            nn(e.Connection(2)) += 1
        Next

        ' i follows the For Each order of Vertices, so nn(i) belongs to the same node. A node
        ' shared by three triangles with Qx of 2, 4 and 6 ends with (2 + 4 + 6) / 3 = 4. Nodes
        ' that no element touches skip the division.
        For Each n As devDept.Eyeshot.Fem.Node In qualeFemMesh.Vertices
            If nn(i) > 0 Then
                n.Stress(0) /= nn(i)
                n.Stress(1) /= nn(i)
            End If

            ' The magnitude uses the averaged components; for example, Sx = 3 and Sy = 4 give 5.
            n.Stress(3) = Math.Sqrt(n.Stress(0) ^ 2 + n.Stress(1) ^ 2)
            i += 1
        Next

    End Sub

    ''' <summary>
    ''' Draws one arrow per element along its heat flux. Arrow length scales with the flux relative
    ''' to the largest element flux. All three lines of each arrow are collected first and added to
    ''' the viewport in one call.
    ''' </summary>
    Public Sub Disegno_AggiungiFrecce(ByVal laFemM As FemMesh,
         Temperature As Meta.Numerics.Matrices.ColumnVector)
        'faccio le mie frecce di flusso e le aggiungo alla viewportLayout1
        On Error Resume Next
        ' HaFrecce is set before any drawing, so later calls add nothing until another method
        ' clears it.
        If HaFrecce Then Exit Sub

        HaFrecce = True

        Dim l As Double = 0.01
        Dim orig As New devDept.Geometry.Point3D
        Dim z As New devDept.Geometry.Vector3D(0, 0, 1)
        Dim leFrec As Line
        Dim uscita2D As devDept.Geometry.Point2D = Nothing
        Dim posFin2D As devDept.Geometry.Point2D = Nothing
        Dim lrtmp As New List(Of Entity)

        'trovo il flusso primaio

        Dim fluss As devDept.Geometry.Vector2D
        ' The largest flux magnitude over all elements is the reference that gives each arrow its
        ' relative length.
        Dim flussMax As Double = 0
        Dim RisC() As Double = Temperature.ToArray
        For Each f As heat2 In laFemM.Elements
            fluss = f.CalcFlux(RisC)
            flussMax = Math.Max(flussMax, fluss.Length)
        Next

        ' The cutoff is 0.01 / 20 = 0.0005. Elements whose flux is at most 0.05 % of the maximum
        ' get no arrow.
        Dim Lcutoff As Single = l / 20

        ' With no flux anywhere, flussMax is zero and the relative length would be undefined, so
        ' no arrow is drawn.
        Dim flussoPresente As Boolean = (flussMax <> 0)
        Dim lfreccia As Single
        For Each Ele In laFemM.Elements
            Dim e As heat2 = Ele
            Dim vx As New devDept.Geometry.Vector3D
            Dim vy As New devDept.Geometry.Vector3D

            vx.X = e.Q.X
            vx.Y = e.Q.Y
            vx.Normalize()
            ' Builds a local frame for each element: X along the normalised flux, Y = Z × X
            ' perpendicular to it in the plane, origin at the element centre.
            vy = devDept.Geometry.Vector3D.Cross(z, vx)

            orig.X = e.center.X
            orig.Y = e.center.Y

            orig.Z = 0

            ' Arrow lines are drawn along local X from the origin; this transformation turns them
            ' to follow the flux and moves them onto the element.
            Dim uE As New devDept.Geometry.Transformation(orig, vx, vy, z)
            ' lfreccia runs from 0 to 1. The element with the largest flux gets an arrow shaft of
            ' 0.03 drawing units (La = 0.03 * lfreccia), and one at half that flux gets 0.015.
            lfreccia = e.Q.Length / flussMax
            Dim La As Single
            Dim RapportoA As Single = 0.002 'imposta le dimensioni della freccia


            'GRAFICA----------
            If flussoPresente AndAlso lfreccia > Lcutoff Then

                Dim info As String = String.Format("{0}={1} W", ChrW(&H3A6), e.Q.Length.ToString("N3"))
                La = 0.03 * lfreccia
                leFrec = New Line(devDept.Geometry.Plane.XY, 0, 0, La, 0)
                leFrec.TransformBy(uE)
                leFrec.Color = Color.FromArgb(110, 110, 110)
                leFrec.ColorMethod = colorMethodType.byEntity
                leFrec.LayerName = pFrecciaFlusso
                leFrec.EntityData = info
                lrtmp.Add(leFrec)

                ' The two head barbs run from the tip back to (La - 0.002, ±0.002), so each sits
                ' at 45° to the shaft and has the same size on every arrow. The entity data on
                ' each line carries the flux magnitude in W to three decimals.
                leFrec = New Line(devDept.Geometry.Plane.XY, La, 0, La - RapportoA, RapportoA)
                leFrec.TransformBy(uE)
                leFrec.Color = Color.FromArgb(110, 110, 110)
                leFrec.ColorMethod = colorMethodType.byEntity
                leFrec.LayerName = pFrecciaFlusso
                leFrec.EntityData = info
                lrtmp.Add(leFrec)

                leFrec = New Line(devDept.Geometry.Plane.XY, La, 0, La - RapportoA, -RapportoA)
                leFrec.TransformBy(uE)
                leFrec.Color = Color.FromArgb(110, 110, 110)
                leFrec.ColorMethod = colorMethodType.byEntity
                leFrec.LayerName = pFrecciaFlusso
                leFrec.EntityData = info
                lrtmp.Add(leFrec)

                leFrec.Dispose()

            End If


        Next

        If lrtmp.Count > 0 Then
            ViewportLayout1.Entities.AddRange(lrtmp.ToArray)

        End If
    End Sub


#End Region

    ''' <summary>
    ''' Runs the whole results chain only when both a temperature vector and a mesh exist. The
    ''' viewport is refreshed and zoomed, and the arrow cursor restored, in every case. On Error
    ''' Resume Next lets a failing step fall through to the next one, so the cursor is still reset.
    ''' </summary>
    Public Sub Calcolo_VisualizzaRisultati()

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor


        If pTemp IsNot Nothing AndAlso pLaFemMesh IsNot Nothing Then
            CalcolaSubito = False

            Dim Denominatore As Double = Double.MaxValue
            Calcolo_FlussiCalore()


            Calcolo_EliminaFreccie()
            Dim possoCalcolarePonte As Boolean
            ' possoCalcolarePonte starts False and is passed to Calcolo_CalcolaPSI; its value then
            ' decides below whether the Psi rows appear in the table.
            Calcolo_CalcolaPSI(possoCalcolarePonte)


            'VERIFICA MUFFA
            Calcolo_VerificaMuffa()
            'calcolo della trasmittanza equivalente periodica
            Calcolo_TRasmittanzaEquivalente()


            pLaFemMesh.Selectable = False
            pLaFemMeshMuffa.Selectable = False


            'isoterma a 0
            Calcolo_Isoterma(0, Color.Blue, "Isoterma a 0 °C")
            'le isoterme richieste
            Calcolo_Isoterma(TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tsi, Color.Gray, "Isoterma a " _
            & TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tsi.ToString("N2") + " °C per frsi=" _
            & TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsi.ToString("N3"))
            Calcolo_Isoterma(TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tfrsimax, Color.Green, "Isoterma a " _
            & TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tfrsimax.ToString("N2") + " °C per frsi,max=" _
            & TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsiMax.ToString("N3"))

            ' Places the minimum-temperature label at point PTsi stored in the surface check.
            Calcolo_DisegnaLabelTMinima(TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tsi, TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.PTsi.X,
                                        TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.PTsi.Y)

            Calcolo_RisultatiFinali(possoCalcolarePonte)


        End If

        AggiornaTutto()
        zoomTutto()
        Me.Cursor = Cursors.Arrow


    End Sub
    ''' <summary>
    ''' Builds the results as a list of ListViewItem rows through CreaRiga (label, value, unit),
    ''' then copies them into gridRis. Labels starting with "&amp;" become bold section headers.
    ''' Rows with an empty value and unit span all three columns. Rows empty in all three cells
    ''' become 10-pixel spacers.
    ''' </summary>
    Private Sub Calcolo_RisultatiFinali(ByVal possoCalcolarePonte As Boolean)
        Dim laL As ListViewItem
        Dim RigheAGrid As New List(Of ListViewItem)
        On Error Resume Next


        If pTemp IsNot Nothing Then
            laL = CreaRiga(My.Resources.Flusso & "Φ", Math.Abs(TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.FlussoE).ToString("N3"), "W", 0)
            RigheAGrid.Add(laL)


            ' L2D is the absolute flux divided by the inside-outside difference. For example,
            ' FlussoE = -12.5 W with 20 °C and -5 °C gives 12.5 / 25 = 0.500 W/mK.
            laL = CreaRiga("L2D", Math.Abs(TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.FlussoE / (TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna -
                                                                                                  TERMOLOG.Archivi.Globale.ilPonte.TemperaturaEsterna)).ToString("N3"), "W/mK", 0)
            RigheAGrid.Add(laL)

            'if vano non riscaldato
            If TERMOLOG.Archivi.Globale.ilPonte.PonteSuLocaleNonRiscaldato Then


                laL = CreaRiga("Lie", Math.Abs(TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.Lie).ToString("N3"), "W/mK", 0)
                RigheAGrid.Add(laL)
                laL = CreaRiga("Lif", Math.Abs(TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.Lif).ToString("N3"), "W/mK", 0)
                RigheAGrid.Add(laL)

            End If

            ' The external and internal Psi rows appear only when the PSI step allowed it. They
            ' are highlighted with a light green background and bold text.
            If possoCalcolarePonte Then
                laL = CreaRiga("Ψ" & My.Resources._esterno, TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.PsiE.ToString("N3"), "W/mK", 0)
                laL.SubItems(0).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(1).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(2).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(0).Font = New Font("segoe ui", 10, FontStyle.Bold)
                laL.SubItems(1).Font = New Font("segoe ui", 10, FontStyle.Bold)
                RigheAGrid.Add(laL)

                laL = CreaRiga("Ψ" & My.Resources._interno, TERMOLOG.Archivi.Globale.ilPonte.CalcoloPSI.PsiI.ToString("N3"), "W/mK", 0)
                laL.SubItems(0).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(1).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(2).BackColor = CostantiColori.VERDE_CHIARO
                laL.SubItems(0).Font = New Font("segoe ui", 10, FontStyle.Bold)
                laL.SubItems(1).Font = New Font("segoe ui", 10, FontStyle.Bold)

                RigheAGrid.Add(laL)
            End If



            laL = CreaRiga(My.Resources.N_triangoli, pLaFemMesh.Elements.Length.ToString("N0"), "", 0)
            RigheAGrid.Add(laL)
            ' Shows the percentage gap between the two mesh solutions as left by
            ' Calcolo_VerificaSoluzione.
            laL = CreaRiga("∆" & My.Resources._soluzioni, pPercDiffSoluzioni.ToString("N2"), "[%]", 0)
            RigheAGrid.Add(laL)
            laL = CreaRiga("", " ", " ", 0)
            RigheAGrid.Add(laL)

            laL = CreaRiga("&Verifica muffa", " ", " ", 0)
            RigheAGrid.Add(laL)


            laL = CreaRiga(My.Resources.mese_critico, TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.meseCritico, "", 2)
            RigheAGrid.Add(laL)
            laL = CreaRiga("frsi,max", TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsiMax.ToString("N3"), "", 2)
            RigheAGrid.Add(laL)

            laL = CreaRiga(ChrW(&H3B8) & ",frsimax", TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tfrsimax.ToString("N2"), "°C", 2)
            RigheAGrid.Add(laL)

            laL = CreaRiga("frsi", TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsi.ToString("N3"), "", 2)
            RigheAGrid.Add(laL)
            laL = CreaRiga(ChrW(&H3B8) & ",min", TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tsi.ToString("N2"), "°C", 2)
            RigheAGrid.Add(laL)


            ' The mold check passes only when frsi strictly exceeds frsi,max, so equal values
            ' count as a failure. For example, 0.75 against 0.70 passes.
            Dim verificaOk As Boolean = TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsi > TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsiMax


            laL = CreaRiga("frsi > frsi,max", IIf(verificaOk, My.Resources.Si, My.Resources.NO),
                           IIf(verificaOk, My.Resources.muffa_assente, My.Resources.muffa_PRESENTE), 2)
            RigheAGrid.Add(laL)
            laL.UseItemStyleForSubItems = False
            laL.SubItems(0).Font = New Font("segoe ui", 10, FontStyle.Bold)
            laL.SubItems(1).Font = New Font("segoe ui", 10, FontStyle.Bold)

            ' Besides colouring the cell green or red, this stores the outcome in
            ' VerificaSuperficiale.Verificata on the global bridge.
            If TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsi > TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.frsiMax Then
                laL.SubItems(1).BackColor = Color.FromArgb(0, 255, 0)
                TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Verificata = True
            Else
                laL.SubItems(1).BackColor = Color.FromArgb(255, 0, 0)
                TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Verificata = False
            End If
            laL.SubItems(1).ForeColor = Color.White


            ' The calculation method shows as its enum name with underscores turned into spaces,
            ' in lower case.
            laL = CreaRiga("Metodo: " & TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.TipoDiCalcolo.ToString.Replace("_", " ").ToLower, "", "", 2)
            RigheAGrid.Add(laL)


            laL = CreaRiga("", " ", " ", 0)
            RigheAGrid.Add(laL)

            laL = CreaRiga("&Segmenti di calcolo", " ", " ", 2)
            RigheAGrid.Add(laL)

            'converto il mio elenco di misure in un dizionario con chiave l'u e valore tutte le misure che lo possiedono

            Dim didx As New Dictionary(Of String, List(Of String))
            ' Groups measurement segments by a key made of U (three decimals), a dash, and the
            ' description. Segments with equal U and description share one heading, and each
            ' contributes a "type;length" entry.
            For i As Integer = 0 To TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura.Count - 1
                Dim misu As PonteTermicoFEM_SegmentoDiMisura = TERMOLOG.Archivi.Globale.ilPonte.SegmentiDiMisura(i)
                Dim laK As String = misu.U.ToString("N3")
                laK &= "-" & misu.Descrizione
                If Not didx.ContainsKey(laK) Then
                    didx.Add(laK, New List(Of String))
                End If
                didx(laK).Add(IIf(misu.Tipo = E_TIPO_SEGMENTO_MISURA.E_Temp_Int, "ext", "int") & ";" & misu.L.ToString("N2"))
            Next
            Dim pp As Font

            For Each KeyIsoterma As KeyValuePair(Of String, List(Of String)) In didx

                ' Splitting at the first dash only, with a limit of 2, keeps any dashes inside the
                ' description whole.
                laL = CreaRiga(KeyIsoterma.Key.Split(New Char() {"-"c}, 2)(1), " ", " ", 3)
                RigheAGrid.Add(laL)

                ' The text before the first dash is the U value placed in the value column.
                laL = CreaRiga("U", KeyIsoterma.Key.Split("-")(0), "W/m²K", 3)
                RigheAGrid.Add(laL)


                For Each suotma As String In KeyIsoterma.Value
                    laL = CreaRiga("   L" & suotma.Split(";")(0), suotma.Split(";")(1), "m", 3)
                    RigheAGrid.Add(laL)


                Next

            Next

            laL = CreaRiga("", " ", " ", 0)
            RigheAGrid.Add(laL)


            laL = CreaRiga("&Dati", " ", " ", 2)
            RigheAGrid.Add(laL)

            laL = CreaRiga(My.Resources.Comune, TERMOLOG.Archivi.Globale.ilPonte.Città.Nome, "", 3)
            RigheAGrid.Add(laL)

            laL = CreaRiga(My.Resources.T_est, TERMOLOG.Archivi.Globale.ilPonte.TemperaturaEsterna.ToString("N1"), "°C", 3)
            RigheAGrid.Add(laL)
            laL = CreaRiga(My.Resources.T_int, TERMOLOG.Archivi.Globale.ilPonte.TemperaturaInterna.ToString("N1"), "°C", 3)
            RigheAGrid.Add(laL)

            'if vano non riscaldato
            If TERMOLOG.Archivi.Globale.ilPonte.PonteSuLocaleNonRiscaldato Then


                laL = CreaRiga("T znr", TERMOLOG.Archivi.Globale.ilPonte.TemperaturaZnr.ToString("N2"), "°C", 3)
                RigheAGrid.Add(laL)

            End If


            Dim conta As Integer = 1


            ' The grid is writable and updates are batched only while it is being filled. ReadOnly
            ' and EndUpdate are restored at the end.
            gridRis.ReadOnly = False
            gridRis.BeginUpdate()

            ' Column 1 takes the width left after the value and unit columns, which together use
            ' 80 + 120 = 200 pixels.
            gridRis.ColWidths(1) = gridRis.Width - 200
            gridRis.ColWidths(2) = 80
            gridRis.ColWidths(3) = 120
            gridRis.DefaultRowHeight = 20
            gridRis.Properties.DisplayHorzLines = False
            gridRis.Properties.DisplayVertLines = False

            pp = New Font("segoe ui", 10, FontStyle.Regular)

            gridRis.ColStyles(1).Font = New GridFontInfo(pp)
            gridRis.ColStyles(2).Font = New GridFontInfo(pp)
            gridRis.ColStyles(3).Font = New GridFontInfo(pp)

            ' Resets the grid to a single title row spanning three columns. Each list item then
            ' appends one row, and conta tracks the current row index.
            gridRis.RowCount = 1

            gridRis(conta, 1).Text = "Risultati principali"

            gridRis(conta, 1).Font.Bold = True
            gridRis(conta, 1).HorizontalAlignment = GridHorizontalAlignment.Left
            gridRis.CoveredRanges.Add(GridRangeInfo.Cells(conta, 1, conta, 3))

            gridRis(conta, 1).Borders.Bottom = New GridBorder(GridBorderStyle.Thick, Color.Silver, GridBorderWeight.Thin)

            conta += 1
            For Each a As ListViewItem In RigheAGrid
                gridRis.RowCount += 1
                gridRis(conta, 1).HorizontalAlignment = GridHorizontalAlignment.Left
                ' Header rows lose the "&" and gain bold text and a bottom border. Other labels
                ' are indented by four spaces.
                If a.Text.StartsWith("&") Then

                    gridRis(conta, 1).Text = " " & a.Text.Replace("&", "")
                    gridRis(conta, 1).Font.Bold = True
                    gridRis(conta, 1).Borders.Bottom = New GridBorder(GridBorderStyle.Thick, Color.Silver, GridBorderWeight.Thin)

                Else

                    gridRis(conta, 1).Text = "    " & a.Text
                End If
                gridRis(conta, 1).CellTipText = gridRis(conta, 1).Text.Trim
                gridRis(conta, 2).Text = a.SubItems(1).Text
                gridRis(conta, 3).Text = a.SubItems(2).Text
                gridRis(conta, 2).BackColor = a.SubItems(1).BackColor
                gridRis(conta, 2).TextColor = a.SubItems(1).ForeColor
                ' Numeric values are right-aligned and text values such as yes/no are centred.
                If IsNumeric(gridRis(conta, 2).Text) Then
                    gridRis(conta, 2).HorizontalAlignment = GridHorizontalAlignment.Right
                Else
                    gridRis(conta, 2).HorizontalAlignment = GridHorizontalAlignment.Center
                End If
                gridRis(conta, 3).HorizontalAlignment = GridHorizontalAlignment.Center
                gridRis(conta, 2).CellTipText = gridRis(conta, 2).Text.Trim
                gridRis(conta, 3).CellTipText = gridRis(conta, 3).Text.Trim
                ' A row with a blank value and blank unit spans its label across all three
                ' columns. With a blank label too, it becomes a short 10-pixel separator.
                If a.SubItems(1).Text.Trim = "" AndAlso a.SubItems(2).Text.Trim = "" Then
                    gridRis.CoveredRanges.Add(GridRangeInfo.Cells(conta, 1, conta, 3))
                    If a.SubItems(0).Text.Trim = "" Then
                        gridRis.RowHeights.SetSize(conta, 10)

                    End If

                Else
                    gridRis(conta, 2).FloodCell = True
                    gridRis(conta, 3).FloodCell = True
                End If


                conta += 1
            Next



            ' Float and flood settings let long text spill into neighbouring empty cells, computed
            ' on demand.
            gridRis.FloatCellsMode = GridFloatCellsMode.OnDemandCalculation

            gridRis.ReadOnly = True
            gridRis.EndUpdate()

        End If


    End Sub


End Class
