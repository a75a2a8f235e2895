' Builds the two-dimensional finite-element model of a wall with a window frame resting on its top
' end. The section runs in x from the exterior face (x = 0) to the interior face (x = sp), and
' layers are stacked upward from y = lunParete: an optional lintel cut into the wall, then
' insulation, interior plaster or a sill, the frame with an optional thermal break, and a short
' glass slice centred on the frame. While stacking, the method records the corner points of the
' exterior and interior profiles. Those points then place the measuring segments and the per-edge
' temperature boundary conditions. Layer thicknesses are tracked to size the mesh, and naming and
' colouring run last, once every polygon exists.
Imports TERMOLOG.Archivi
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG.Archivi.Elementi

Namespace Global.TERMOLOG.Archivi.PontiTermici
Partial Public Class PonteTermicoFEMHelper

    ''' <summary>
    ''' Internal surface resistances for upward, horizontal and downward heat flow (0.10, 0.13 and
    ''' 0.17 m²K/W). The exterior edges below use 0.04 for every direction.
    ''' </summary>
    Public Const RsiAscendente As Double = 1 / 10
    Public Const RsiOrizzontale As Double = 0.13
    Public Const RsiDiscendente As Double = 0.17

    ''' <summary>
    ''' Labels given to the boundary conditions. The same label is reused for every exterior or
    ''' interior edge that has the same flow direction.
    ''' </summary>
    Private Const _nomeFlussoHTest As String = "Temperatura esterna: direzione orizzontale del flusso"
    Private Const _nomeFlussoVTestDisc As String = "Temperatura esterna: direzione discendente del flusso"

    Private Const _nomeFlussoHTint As String = "Temperatura interna: direzione orizzontale del flusso"

    Private Const mille As Double = 1000.0
    Private Const ventiMetri As Double = 20.0

    ''' <summary>
    ''' Builds and returns a new model. Thickness values of materials and structures are divided by
    ''' 1000 so they share units with lunParete, LTel, HTel, LIsolante, Ltrave and htrave, which are
    ''' used directly as coordinates. The integer selectors are posizioneTelaio (0 exterior, 1
    ''' interior, 2 centred), tipoSoglia (1 single sill, 2 split sill) and postrave (0 interior
    ''' side, 1 centred, 2 exterior side).
    ''' </summary>
    Public Shared Function Crea_PareteSerramento(lunParete As Double,
                                                parete As TERMOLOG.Archivi.Elementi.Opaca,
                                                vetro As TERMOLOG.Archivi.Elementi.Opaca,
                                                matTelaio As TERMOLOG.Archivi.Elementi.Materiale,
                                                LTel As Double, HTel As Double,
                                                posizioneTelaio As Integer,
                                                matSoglia As TERMOLOG.Archivi.Elementi.Materiale,
                                                matIsolante As TERMOLOG.Archivi.Elementi.Materiale,
                                                matTaglio As TERMOLOG.Archivi.Elementi.Materiale,
                                                LIsolante As Double,
                                                tipoSoglia As Integer,
                                                matSogliaEsterna As TERMOLOG.Archivi.Elementi.Materiale,
                                                matTrave As TERMOLOG.Archivi.Elementi.Materiale,
                                                Ltrave As Double, htrave As Double, postrave As Integer,
                                                Tint As Double,
                                                Test As Double) As PonteTermicoFEM
        ' Runs on both structures before any of their thicknesses or finishes are read below.
        PulisciStruttura(parete, True)
        PulisciStruttura(vetro, True)

        Dim pSchema As New PonteTermicoFEM
        Dim xInizio, yInizio As Double
        ' Full wall thickness, which is also the x coordinate of the interior face.
        Dim sp As Double = (parete.Spessore / 1000)
        Dim spExt As Double
        Dim spInt As Double
        Dim spSoglia As Double
        Dim spSogliaMax As Double
        Dim spSogliaInt As Double
        Dim spSogliaExt As Double
        Dim spIsol As Double
        Dim poligono As PonteTermicoFEM_Poligono
        Dim spFacciata As Double
        ' These track the smallest layer thickness above 0.01 and the largest thickness seen. The
        ' start values let the first Math.Min or Math.Max take the first layer.
        Dim areaMaxMeshA As Double = Double.MaxValue
        Dim areaMaxMeshB As Double = Double.MinValue
        Dim isVetro As Boolean
        ' Profile corners: A and F are the tops of the exterior and interior wall faces, C and G
        ' the bottom corners of the frame, B and H its top corners, D and E the bottom of the
        ' glass, and N and O the top of the glass.
        Dim pA As New PonteTermicoFEM_Punto
        Dim pB As New PonteTermicoFEM_Punto
        Dim pC As New PonteTermicoFEM_Punto
        Dim pD As New PonteTermicoFEM_Punto
        Dim pE As New PonteTermicoFEM_Punto
        Dim pF As New PonteTermicoFEM_Punto
        Dim pG As New PonteTermicoFEM_Punto
        Dim pH As New PonteTermicoFEM_Punto
        Dim pN As New PonteTermicoFEM_Punto
        Dim pO As New PonteTermicoFEM_Punto
        ' A zero length becomes three wall thicknesses, and anything below 1 is then raised to 1.
        ' For example, sp = 0.3 gives 0.9, which becomes 1, so the wall is never shorter than 1.
        If lunParete = 0 Then lunParete = sp * 3
        If lunParete < 1 Then lunParete = 1
        yInizio = 0
        ' The plain wall section fills y from 0 to lunParete. Every later layer is stacked from
        ' its top end.
        pSchema = Inserisci_Parete(pSchema, parete, xInizio, yInizio, lunParete, 0, 1, areaMaxMeshA, areaMaxMeshB, 0)

        ' A and F start at the wall top and are raised each time a layer is stacked on their side.
        pA.x = 0
        pA.y = lunParete
        pF.x = sp
        pF.y = lunParete

        ' Interior and exterior finishes of the wall. Their thicknesses stay 0 when a finish is
        ' absent, and several widths below subtract them.
        Dim m As Materiale = GetIntonaco(parete)
        Dim [me] As Materiale = GetIntonacoEsterno(parete)
        If Not m Is Nothing Then
            spInt = m.Spessore / 1000
        End If
        If Not [me] Is Nothing Then
            spExt = [me].Spessore / 1000
        End If

        ' The lintel is drawn downward from the wall top (negative height -htrave), so it replaces
        ' part of the wall instead of adding height.
        If Not matTrave Is Nothing Then
            xInizio = 0
            yInizio = lunParete
            poligono = New PonteTermicoFEM_Poligono("Architrave", DirectCast(matTrave.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            ' A negative width means the wall core between the two finishes. Example: sp 0.30,
            ' spInt 0.015, spExt 0.02 gives 0.265.
            If Ltrave < 0 Then
                Ltrave = sp - spInt - spExt
            End If
            ' With the example widths, case 0 puts x at 0.30 - 0.015 - 0.265 = 0.02, flush against
            ' the interior finish. Case 1 centres it at 0.0175, and case 2 starts it after the
            ' exterior finish. Any other value leaves x at 0.
            Select Case postrave
                Case 0
                    xInizio = sp - spInt - Ltrave
                Case 1
                    xInizio = (sp - Ltrave) / 2.0
                Case 2
                    xInizio = spExt
            End Select
            poligono.AggiungiRettangolo(xInizio, yInizio, Ltrave, -htrave)
            pSchema.Poligoni.Add(poligono)
            ' Lays the lintel over the wall polygons it overlaps, after it has already been added
            ' to Poligoni.
            pSchema = IntroduciElementoSopra(pSchema, poligono)
        End If
        ' Resets the stacking cursor to the exterior corner of the wall top for the layers that
        ' follow.
        xInizio = 0
        yInizio = lunParete


        ' The insulation band is stacked on the wall top, and its thickness is later dimensioned
        ' as the facade band.
        If Not matIsolante Is Nothing Then
            poligono = New PonteTermicoFEM_Poligono("Isolamento", DirectCast(matIsolante.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            spIsol = matIsolante.Spessore / 1000
            spFacciata = spIsol
            ' When the wall has a real interior finish, a wall slice of the insulation's height is
            ' added first. The insulation is then overlaid between the finishes, starting at
            ' spExt, with width LIsolante when positive or the core width otherwise.
            If Not m Is Nothing AndAlso m.Id > 0 Then
                Inserisci_Parete(pSchema, parete, xInizio, yInizio, spIsol, 0, 1, 0, 0, 0)
                Dim lIsol As Double
                lIsol = sp - spInt - spExt
                If LIsolante > 0 Then
                    lIsol = LIsolante
                End If
                poligono.AggiungiRettangolo(xInizio + spExt, yInizio, lIsol, spIsol)
                pSchema = IntroduciElementoSopra(pSchema, poligono)
            Else
                ' Without an interior finish, the insulation simply spans the full wall thickness.
                poligono.AggiungiRettangolo(xInizio, yInizio, sp, spIsol)
                pSchema.Poligoni.Add(poligono)

            End If
            ' Thicknesses of 0.01 or less do not lower the mesh size, but every layer can raise
            ' the maximum.
            If spIsol > 0.01 Then areaMaxMeshA = Math.Min(areaMaxMeshA, spIsol)
            areaMaxMeshB = Math.Max(areaMaxMeshB, spIsol)
            ' Both profile tops rise by the same amount because the band spans the whole width.
            yInizio += spIsol
            pA.y = yInizio
            pF.y = yInizio
        End If


        ' A full-width strip of interior finish is stacked only when there is no sill. Both
        ' operands are evaluated, and only the combination "finish present, no sill" passes.
        If Not m Is Nothing And matSoglia Is Nothing Then
            poligono = New PonteTermicoFEM_Poligono(parete.Nome, DirectCast(m.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            spInt = spInt
            poligono.AggiungiRettangolo(xInizio, yInizio, sp, spInt)
            pSchema.Poligoni.Add(poligono)
            If spInt > 0.01 Then areaMaxMeshA = Math.Min(areaMaxMeshA, spInt)
            areaMaxMeshB = Math.Max(areaMaxMeshB, spInt)
            yInizio += spInt
            pA.y = yInizio
            pF.y = yInizio
        End If


        ' Only tipoSoglia 1 and 2 add geometry. For other values spSoglia stays 0, and only the
        ' maximum tracker is touched.
        If Not matSoglia Is Nothing Then
            Select Case tipoSoglia
                ' A single sill across the full width, so the interior, exterior and maximum sill
                ' thicknesses are all equal and A and F rise together.
                Case 1
                    xInizio = 0
                    poligono = New PonteTermicoFEM_Poligono("Soglia", DirectCast(matSoglia.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                    spSoglia = matSoglia.Spessore / 1000
                    poligono.AggiungiRettangolo(xInizio, yInizio, sp, spSoglia)
                    pSchema.Poligoni.Add(poligono)
                    yInizio += spSoglia
                    spSogliaMax = spSoglia
                    spSogliaInt = spSoglia
                    spSogliaExt = spSoglia
                    pA.y = yInizio
                    pF.y = yInizio
                ' Split sill: the exterior half runs from x = 0 and the interior half ends at sp,
                ' with a gap of 2·l centred on sp/2. The frame is forced to the centred position
                ' so it sits over that gap.
                Case 2
                    xInizio = 0
                    ' The raw thicknesses of the two sills are compared. Equal sills select the
                    ' T-shaped frame further down.
                    isVetro = Math.Abs(matSoglia.Spessore - matSogliaEsterna.Spessore) < 0.001
                    Dim l As Double
                    ' With equal sills, l = LTel/6, so the gap is LTel/3. Example: sp 0.30 and
                    ' LTel 0.06 give an interior sill from 0.16 to 0.30, an exterior sill from 0
                    ' to 0.14 and a 0.02 gap. With unequal sills, l = 0 and the halves meet at
                    ' sp/2.
                    l = IIf(isVetro, LTel / 3, 0)
                    l /= 2
                    poligono = New PonteTermicoFEM_Poligono("Soglia interna", DirectCast(matSoglia.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                    spSoglia = matSoglia.Spessore / 1000
                    spSogliaMax = spSoglia

                    poligono.AggiungiRettangolo(xInizio + sp / 2 + l, yInizio, sp / 2 - l, spSoglia)
                    pSchema.Poligoni.Add(poligono)
                    ' Only F follows the interior sill. A is set by whatever lies on the exterior
                    ' side.
                    pF.y = yInizio + spSoglia
                    spSogliaInt = spSoglia
                    'ho una soglia esterna?
                    If matSogliaEsterna.Id > 0 Then
                        ' Name, material and extent of the exterior sill. Its thickness drives A
                        ' and the exterior step used for the frame corners.
                        poligono = New PonteTermicoFEM_Poligono("Soglia esterna", DirectCast(matSogliaEsterna.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        spSoglia = matSogliaEsterna.Spessore / 1000
                        poligono.AggiungiRettangolo(xInizio, yInizio, sp / 2 - l, spSoglia)
                        pSchema.Poligoni.Add(poligono)
                        spSogliaMax = Math.Max(spSogliaMax, spSoglia)
                        spSogliaExt = spSoglia
                        pA.y = yInizio + spSoglia
                    Else
                        ' With no exterior sill, a strip of the exterior finish fills x from 0 up
                        ' to the frame's exterior edge (sp/2 - LTel/2), and its thickness counts
                        ' as the exterior step.
                        poligono = New PonteTermicoFEM_Poligono(parete.Nome, DirectCast([me].Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        Dim spm As Double
                        spm = [me].Spessore / 1000
                        poligono.AggiungiRettangolo(xInizio, yInizio, sp / 2 - LTel / 2, spm)
                        pSchema.Poligoni.Add(poligono)
                        pA.y = yInizio + spm
                        spSogliaExt = spm

                    End If
                    ' The frame must sit centred over the gap between the sill halves, whatever
                    ' position the caller chose.
                    posizioneTelaio = 2
                    ' The cursor moves to the top of the thicker half, which is where the frame
                    ' starts.
                    yInizio += Math.Max(matSoglia.Spessore, matSogliaEsterna.Spessore) / 1000
            End Select
            ' At this point spSoglia holds the last sill thickness assigned, which is the exterior
            ' sill when one was drawn.
            If spSoglia > 0.01 Then areaMaxMeshA = Math.Min(areaMaxMeshA, spSoglia)
            areaMaxMeshB = Math.Max(areaMaxMeshB, spSoglia)
        End If


        'telaio
        poligono = New PonteTermicoFEM_Poligono("Telaio",
                                                DirectCast(matTelaio.Clone, Materiale),
                                                PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        ' Places the frame's exterior edge: on the exterior face, flush with the interior face, or
        ' centred. Any other value keeps the current x.
        Select Case posizioneTelaio
            Case 0
                xInizio = 0
            Case 1
                xInizio = sp - LTel
            Case 2
                xInizio = (sp - LTel) / 2
        End Select
        ' Thermal-break width. A break is drawn only when it is wider than 0 and narrower than the
        ' frame.
        Dim larg = matTaglio.Spessore / 1000
        Dim presenzaTT As Boolean = larg > 0 And larg < LTel
        ' Equal split sills take the T-shaped frame. Its stem-width argument LTel/3 equals the gap
        ' left between the sill halves.
        If tipoSoglia = 2 Then
            If isVetro Then
                poligono.AggiungiT(xInizio, yInizio + HTel, LTel, HTel, LTel / 3, matSoglia.Spessore / 1000)
                pSchema.Poligoni.Add(poligono)
                ' The break is capped at the stem width, so it fits inside the stem. The presence
                ' test above used the uncapped width.
                If larg > LTel / 3 Then larg = LTel / 3
                If presenzaTT Then
                    poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                    ' The break is centred on the frame and drawn downward from the frame top
                    ' through the frame height plus the sill thickness.
                    poligono.AggiungiRettangolo(xInizio + LTel / 2 - larg / 2, yInizio + HTel, larg, -(HTel + matSoglia.Spessore / 1000))
                    pSchema = IntroduciElementoSopra(pSchema, poligono)
                End If
            Else

                ' Unequal sills: the frame rectangle sits on the thicker half. A second frame
                ' block then fills the half-width above the thinner half, down to the sill base,
                ' and is overlaid on what it covers.
                poligono.AggiungiRettangolo(xInizio, yInizio, LTel, HTel)
                pSchema.Poligoni.Add(poligono)
                poligono = New PonteTermicoFEM_Poligono("Telaio",
                                                        DirectCast(matTelaio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)

                If matSoglia.Spessore > matSogliaEsterna.Spessore Then
                    poligono.AggiungiRettangolo(xInizio, yInizio, LTel / 2, -matSoglia.Spessore / 1000)
                Else
                    poligono.AggiungiRettangolo(xInizio + LTel / 2, yInizio, LTel / 2, -matSogliaEsterna.Spessore / 1000)
                End If
                pSchema = IntroduciElementoSopra(pSchema, poligono)
                ' The break is split into two halves of width larg/2 at the frame centre. The half
                ' above the thinner sill is extended down by the sill thickness, just like the
                ' frame block next to it.
                If presenzaTT Then
                    If matSoglia.Spessore > matSogliaEsterna.Spessore Then
                        poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        poligono.AggiungiRettangolo(xInizio + LTel / 2 - larg / 2, yInizio - matSoglia.Spessore / 1000, larg / 2, HTel + matSoglia.Spessore / 1000)
                        pSchema = IntroduciElementoSopra(pSchema, poligono)
                        poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        poligono.AggiungiRettangolo(xInizio + LTel / 2, yInizio, larg / 2, HTel)
                        pSchema = IntroduciElementoSopra(pSchema, poligono)
                    Else
                        poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        poligono.AggiungiRettangolo(xInizio + LTel / 2 - larg / 2, yInizio, larg / 2, HTel)
                        pSchema = IntroduciElementoSopra(pSchema, poligono)
                        poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                        poligono.AggiungiRettangolo(xInizio + LTel / 2, yInizio - matSogliaEsterna.Spessore / 1000, larg / 2, HTel + matSogliaEsterna.Spessore / 1000)
                        pSchema = IntroduciElementoSopra(pSchema, poligono)
                    End If
                End If
            End If
        Else

            ' No split sill. With a break, the frame becomes frame, break and frame side by side.
            ' Example: LTel 0.07 and larg 0.01 give widths 0.03, 0.01 and 0.03.
            If presenzaTT Then
                poligono.AggiungiRettangolo(xInizio, yInizio, (LTel - larg) / 2, HTel)
                pSchema.Poligoni.Add(poligono)
                poligono = New PonteTermicoFEM_Poligono("Taglio termico",
                                                        DirectCast(matTaglio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(xInizio + (LTel - larg) / 2, yInizio, larg, HTel)
                pSchema.Poligoni.Add(poligono)
                poligono = New PonteTermicoFEM_Poligono("Telaio",
                                                        DirectCast(matTelaio.Clone, Materiale),
                                                        PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)

                poligono.AggiungiRettangolo(xInizio + (LTel - larg) / 2 + larg, yInizio, (LTel - larg) / 2, HTel)
            Else
                poligono.AggiungiRettangolo(xInizio, yInizio, LTel, HTel)
            End If
            ' Adds either the last frame piece or the whole frame, depending on the branch above.
            pSchema.Poligoni.Add(poligono)
        End If

        'lastre e vetro
        'calcolo il perimetro dell'intercapedine
        'riassunto dati (importanti)
        pC.x = xInizio
        ' C and G are the frame's bottom corners, each at the height reached by the stack on its
        ' own side.
        pC.y = pA.y
        pG.x = xInizio + LTel
        pG.y = pF.y

        pB.x = pC.x
        pB.y = pC.y + HTel
        pH.x = pG.x
        pH.y = pG.y + HTel

        ' The side resting on the thinner sill starts lower, so its top corner is raised by the
        ' thickness difference. This makes B and H both end at the frame top. For a single sill or
        ' no sill the difference is 0.
        If spSogliaExt > spSogliaInt Then
            pH.y += (spSogliaExt - spSogliaInt)
        Else
            pB.y += (spSogliaInt - spSogliaExt)
        End If
        ' The glass slice has the glazing thickness as its width and twice that as its height.
        Dim ltot = vetro.Spessore / 1000
        Dim ldue = 2 * ltot


        ' The glass is centred on the frame and starts at its top.
        xInizio += (LTel - ltot) / 2
        yInizio += HTel
        pSchema = Inserisci_Parete(pSchema, vetro, xInizio, yInizio, ldue, 0D, 1D, areaMaxMeshA, areaMaxMeshB, 0)

        ' D and E are the glass bottom corners, centred between B and H. N and O lie ldue above
        ' them.
        pD.x = (pB.x + pH.x) / 2 - ltot / 2
        pD.y = pB.y
        pE.x = (pB.x + pH.x) / 2 + ltot / 2
        pE.y = pB.y

        pN.x = pD.x
        pN.y = pD.y + ldue

        pO.x = pE.x
        pO.y = pE.y + ldue


        Dim seg As New PonteTermicoFEM_SegmentoDiMisura
        ' Measuring line along the interior face from the base up to F.
        seg = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Interno)
        seg.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sp, 0, "B"))
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pF.Clone, PonteTermicoFEM_Punto))
        seg.CreaPuntiMisuraU(RsiAscendente, sp, 0.2)
        pSchema.SegmentiDiMisura.Add(seg)

        seg = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Esterno)
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pA.Clone, PonteTermicoFEM_Punto))
        seg.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
        ' The exterior line reuses the measuring points computed for the first segment, at index
        ' 0, so both faces are sampled at the same points.
        seg.PuntoA = CType(pSchema.SegmentiDiMisura(0).PuntoA.Clone, PonteTermicoFEM_Punto)
        seg.PuntoB = CType(pSchema.SegmentiDiMisura(0).PuntoB.Clone, PonteTermicoFEM_Punto)
        pSchema.SegmentiDiMisura.Add(seg)

        seg = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Esterno)
        ' Secondary segments along the two sides of the frame, with the measuring point at half
        ' their length.
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pB.Clone, PonteTermicoFEM_Punto))
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pC.Clone, PonteTermicoFEM_Punto))
        seg.CreaPuntiMisuraU(getDistanza(pC, pB) / 2, LTel, LTel / 2)
        seg.Secondario = True
        pSchema.SegmentiDiMisura.Add(seg)

        seg = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pG.Clone, PonteTermicoFEM_Punto))
        seg.LineaDiCalcolo.Punti.Add(DirectCast(pH.Clone, PonteTermicoFEM_Punto))
        seg.CreaPuntiMisuraU(getDistanza(pH, pG) / 2, LTel, LTel / 2)
        seg.Secondario = True
        pSchema.SegmentiDiMisura.Add(seg)

        ' Exterior temperature on the exterior wall face up to A, and interior temperature on the
        ' interior face up to F.
        Dim ct As New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ct.PuntoA = New PonteTermicoFEM_Punto(0, 0, "A")
        ct.PuntoB = New PonteTermicoFEM_Punto(0, pA.y, "B")
        pSchema.CondizioniAlContorno.Add(ct)
        ct = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ct.PuntoA = New PonteTermicoFEM_Punto(sp, 0, "A")
        ct.PuntoB = New PonteTermicoFEM_Punto(sp, pF.y, "B")
        pSchema.CondizioniAlContorno.Add(ct)


        ' The exterior profile A, C, B, D, N and the interior profile F, G, H, E, O are walked
        ' edge by edge. Horizontal edges get the downward-flow condition and vertical ones the
        ' horizontal-flow condition. An edge of 0.0001 or less is skipped, for example A to C when
        ' the frame sits on the exterior face.
        If getDistanza(pA, pC) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoVTestDisc, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.PuntoA = DirectCast(pA.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pC.Clone, PonteTermicoFEM_Punto)
            pSchema.CondizioniAlContorno.Add(ct)
        End If
        If getDistanza(pC, pB) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.PuntoA = DirectCast(pC.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pB.Clone, PonteTermicoFEM_Punto)
            pSchema.CondizioniAlContorno.Add(ct)
        End If

        If getDistanza(pB, pD) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoVTestDisc, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.PuntoA = DirectCast(pB.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pD.Clone, PonteTermicoFEM_Punto)
            pSchema.CondizioniAlContorno.Add(ct)
        End If

        If getDistanza(pD, pN) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.PuntoA = DirectCast(pD.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pN.Clone, PonteTermicoFEM_Punto)

            pSchema.CondizioniAlContorno.Add(ct)
        End If

        ' Interior edges from G onward are flagged as Vetro, while F to G is not.
        If getDistanza(pF, pG) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente, "Temperatura interna: direzione discendente del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.PuntoA = DirectCast(pF.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pG.Clone, PonteTermicoFEM_Punto)

            pSchema.CondizioniAlContorno.Add(ct)
        End If
        If getDistanza(pG, pH) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.Vetro = True
            ct.PuntoA = DirectCast(pG.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pH.Clone, PonteTermicoFEM_Punto)

            pSchema.CondizioniAlContorno.Add(ct)
        End If

        If getDistanza(pH, pE) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente, "Temperatura interna: direzione discendente del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.Vetro = True
            ct.PuntoA = DirectCast(pH.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pE.Clone, PonteTermicoFEM_Punto)

            pSchema.CondizioniAlContorno.Add(ct)
        End If

        If getDistanza(pE, pO) > 0.0001 Then
            ct = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ct.Vetro = True
            ct.PuntoA = DirectCast(pE.Clone, PonteTermicoFEM_Punto)
            ct.PuntoB = DirectCast(pO.Clone, PonteTermicoFEM_Punto)

            pSchema.CondizioniAlContorno.Add(ct)
        End If

        'inserisco le quote

        Dim dist = 1 / (1 / RsiAscendente)
        ' dist works out to 0.1. The dimension lines are offset by half or a quarter of the wall
        ' thickness outside the section.
        Dim pm As Double
        pm = sp / 2
        Dim pmv As Double = sp
        Dim pi As Double = -pm
        ' Horizontal dimension of the wall thickness, passed the points (sp, -sp/2) and (0, -sp/2)
        ' below the base.
        AddQuotaH(pSchema, dist, pmv, pi, 0, pi)
        pmv = -pm : pi = 0
        ' Vertical dimension on the exterior side, from the base to the top of the exterior
        ' profile.
        AddQuotaV(pSchema, dist, pmv, pi, pmv, pA.y)
        If spFacciata > 0 Then
            pmv = -pm / 2 : pi = lunParete
            ' The insulation band, when present, is dimensioned at x = -sp/4.
            AddQuotaV(pSchema, dist, pmv, pi, pmv, pi + spFacciata)
        End If
        If spSogliaMax > 0 Then
            pmv = sp + pm / 2 : pi = lunParete + spFacciata
            ' The thickest sill is dimensioned on the interior side at x = sp + sp/4, above the
            ' insulation band.
            AddQuotaV(pSchema, dist, pmv, pi + spSogliaMax, pmv, pi)
        End If

        ' If no layer was thicker than 0.01, the reference size becomes sp/20.
        If areaMaxMeshA = Double.MaxValue Then
            areaMaxMeshA = sp / (2 * 10.0)


        End If
        ' Equal minimum and maximum mean only one tracked thickness, so the reference is refined
        ' tenfold.
        If areaMaxMeshA = areaMaxMeshB Then
            areaMaxMeshA /= 10
        End If
        ' The mesh area limit is twice the square of the reference size. Example: plaster 0.015
        ' and insulation 0.10 give A 0.015 and a limit of 0.00045.
        pSchema.AreaMaxMesh = (areaMaxMeshA ^ 2.0) * 2
        pSchema.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento
        pSchema.Nome = "Parete con serramento"
        pSchema.IdStrutturaPrincipale = parete.Id
        pSchema.DirezionePeso = E_DIREZIONE_PESO.Y

        ' Records as author the value returned by Abilitazione.CodiceClienteStrong, and the
        ' current time as modification date.
        pSchema.Autore = CStr(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong())
        pSchema.DataModifica = Now
        ' The grid side is three times the wall length, rounded to an integer. With the minimum
        ' length of 1 it is 3.
        pSchema.Griglia.L = CInt(2 * lunParete * 1.5)
        pSchema.Griglia.H = pSchema.Griglia.L
        pSchema.Griglia.Dx = 10
        pSchema.Griglia.DxPrimario = 100
        pSchema.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri
        pSchema.VerificaSuperficiale.ApplicaRsiDiversa = False
        ' Naming and colouring run last so they see every polygon added above.
        NominaStrati(pSchema, True)
        ColoraStrati(pSchema)
        Return pSchema
    End Function

    ''' <summary>
    ''' Euclidean distance between two points. Any error is suppressed and the function returns
    ''' whatever d held at that point.
    ''' </summary>
    Public Shared Function getDistanza(p1 As PonteTermicoFEM_Punto, p2 As PonteTermicoFEM_Punto) As Double
        On Error Resume Next
        Dim d As Double
        d = (p1.x - p2.x) ^ 2
        d += (p1.y - p2.y) ^ 2
        d = Math.Sqrt(d)
        Return d
    End Function
    ''' <summary>
    ''' Returns a new point at the midpoint of the two given points. Errors are suppressed in the
    ''' same way.
    ''' </summary>
    Public Shared Function getPMedio(p1 As PonteTermicoFEM_Punto, p2 As PonteTermicoFEM_Punto) As PonteTermicoFEM_Punto
        On Error Resume Next
        Dim p As New PonteTermicoFEM_Punto

        p.x = p1.x + p2.x
        p.y = p1.y + p2.y
        p.x /= 2
        p.y /= 2

        Return p
    End Function

End Class
End Namespace
