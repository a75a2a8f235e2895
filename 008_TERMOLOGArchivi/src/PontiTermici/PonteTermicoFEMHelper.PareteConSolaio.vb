' Builds a two-dimensional finite-element model of a junction where a floor slab meets a wall,
' with a wall above and a wall below, and returns it as a new PonteTermicoFEM. Layer thicknesses
' from the three Opaca structures are scaled by mille and turned into stacked rectangles: first
' the upper wall's layers from y = 0 downward, then the same layers again across the slab band,
' then the lower wall's layers, then the slab's layers running inward from the wall, with an
' optional beam set into the slab. Measuring segments, five boundary conditions and dimension
' lines are then laid on that geometry. The mesh area, grid and metadata are set before the model
' is centred, its layers named and coloured. Until that final centring, the origin is the top of
' the exterior face at x = 0, with y decreasing downward.
Imports TERMOLOG.Archivi.Elementi

Namespace PontiTermici
    Partial Public Class PonteTermicoFEMHelper




        ''' <summary>
        ''' lunPareteSup and lunSolaio are in metres, since they default from metre thicknesses and
        ''' are compared with 1. deltaSolaio shares Spessore's units and is divided by mille below,
        ''' while ltrave and strave are used as given. strato indexes solaio.Materiali, and doveZNR
        ''' picks the side that takes Tznr. All parameters are ByVal, so reassigning them here does
        ''' not reach the caller.
        ''' </summary>
        Public Shared Function Crea_PareteConSolaio(lunPareteSup As Double,
                                                    lunSolaio As Double,
                                                    deltaSolaio As Double,
                                                    ltrave As Double,
                                                    strave As Double,
                                                    tipoTrave As Int32,
                                                    strato As Integer,
                                                    pareteSopra As Archivi.Elementi.Opaca,
                                                    solaio As Opaca,
                                                    pareteSotto As Opaca,
                                                    matTrave As Materiale,
                                                    Tint As Double, Test As Double, Tznr As Double, VersoZNR As Boolean, doveZNR As Int32) As PonteTermicoFEM

            ' Wizard ponte con solaio

            ' trasforma tutto in metri

            Dim ptf As New PonteTermicoFEM

            ' When the slab's first material has Tipo 0, strato moves one layer down, so the
            ' caller's layer is counted from the next material. After this shift strato must still
            ' be a valid index into solaio.Materiali.
            If solaio.Materiali(0).Tipo = 0 Then strato = strato + 1

            ' xADS and yADS start at 0, so the first rectangle begins at the origin.
            Dim P1 As PonteTermicoFEM_Poligono, _
                mxlun As Double, _
                miglun As Double, _
                H As Double, _
                massfr As Double, _
                Hmuro As Double, _
                Hsol As Double, _
                LparSup As Double, _
                Lsol As Double, _
                Lpar As Double, _
                LpersuINT As Double, _
                XpersuINT As Double, _
                YpersuINT As Double, _
                velASC As Double, _
                velHOR As Double, _
                velDES As Double, _
                PCO As PonteTermicoFEM_CondizioneAlContorno, _
                xADS As Double, _
                yADS As Double, _
                xSESTO As Double, _
                ncale As Double, _
                ybase As Double, _
                Hstratitra As Double, _
                strato2 As Double, _
                ys As Integer

            ' strato2 is the chosen slab layer's thickness, and Hstratitra is the total thickness
            ' of the layers above it, that is, the depth of its top face below the slab top,
            ' because the slab is stacked from index 0 downward. Example: layers of 0.04 m and 0.2
            ' m with strato 1 give Hstratitra 0.04 and strato2 0.2; strato 0 leaves Hstratitra at
            ' 0.
            strato2 = solaio.Materiali(strato).Spessore / mille
            Hstratitra = 0
            For j As Integer = 0 To strato - 1
                Hstratitra = Hstratitra + solaio.Materiali(j).Spessore / mille
            Next

            ' tipoTrave 0 forces the beam height to the chosen layer's thickness. Values 1 and 2
            ' keep the strave passed in and differ only in where the beam is placed vertically
            ' further down.
            Select Case tipoTrave
                Case 0
                    strave = strato2
                Case 1
                Case 2
            End Select

            PulisciStruttura(pareteSopra, True)
            PulisciStruttura(solaio, True)
            PulisciStruttura(pareteSotto, True)

            ' Only deltaSolaio is scaled here. It is how far the slab reaches back into the wall,
            ' measured from x = Lpar toward the exterior face.
            deltaSolaio = deltaSolaio / mille

            ' altezze
            Lpar = pareteSopra.Spessore / mille
            ' Lsol holds the lower wall's thickness, not the slab's. It sets the x of the lower
            ' wall's interior face in the boundary conditions, measures and dimensions.
            Lsol = pareteSotto.Spessore / mille
            Hsol = solaio.Spessore / mille

            ' miglun stays at Double.MaxValue when no layer exceeds 1 cm, and that case is handled
            ' before the mesh area is set.
            miglun = Double.MaxValue
            mxlun = 0

            ' A zero length defaults to three times the thickness, and anything below 1 becomes 1.
            ' Otherwise CInt(0.5 + x) rounds the length to a whole number of RsiAscendente steps;
            ' for example, a length 2.7 steps long gives CInt(3.2) = 3, so three steps.
            If lunPareteSup = 0 Then lunPareteSup = 3 * Lpar
            If lunPareteSup < 1 Then lunPareteSup = 1 Else lunPareteSup = RsiAscendente * CInt(0.5 + (lunPareteSup / RsiAscendente))
            ' LpersuINT keeps the final upper wall length. It is reused as the height of the lower
            ' wall's conditions, measures and dimension, matching the lunPareteSup height given to
            ' the lower wall rectangles.
            LpersuINT = lunPareteSup

            If lunSolaio = 0 Then lunSolaio = 3 * Hsol
            If lunSolaio < 1 Then lunSolaio = 1 Else lunSolaio = RsiAscendente * CInt(0.5 + (lunSolaio / RsiAscendente))

            ' Layers are taken from last to first and laid from x = 0 toward x = Lpar, so the last
            ' material touches the exterior face. Each rectangle runs down from y = 0 by
            ' lunPareteSup, and every layer, however thin, becomes a polygon.
            For i As Integer = pareteSopra.Materiali.Count - 1 To 0 Step -1
                P1 = New PonteTermicoFEM_Poligono(pareteSopra.Nome, CType(pareteSopra.Materiali(i).Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Hmuro = pareteSopra.Materiali(i).Spessore / mille

                P1.AggiungiRettangolo(xADS, yADS, Hmuro, -lunPareteSup)
                ptf.Poligoni.Add(P1)

                ' Every layer can raise mxlun, but only layers over 0.01 m can lower miglun, so
                ' very thin films never shrink the mesh.
                If Hmuro > 0.01 Then miglun = Math.Min(miglun, Hmuro)
                mxlun = Math.Max(mxlun, Hmuro)
                xADS = xADS + Hmuro
            Next

            ' rettangolo solaio
            xADS = 0
            ' The upper wall's layers are repeated across the slab band, from y = -lunPareteSup
            ' down by Hsol, so the wall runs unbroken past the slab.
            yADS = yADS - lunPareteSup
            For i As Integer = pareteSopra.Materiali.Count - 1 To 0 Step -1
                P1 = New PonteTermicoFEM_Poligono(pareteSopra.Nome, CType(pareteSopra.Materiali(i).Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Hmuro = pareteSopra.Materiali(i).Spessore / mille

                P1.AggiungiRettangolo(xADS, yADS, Hmuro, -Hsol)
                ptf.Poligoni.Add(P1)

                If Hmuro > 0.01 Then miglun = Math.Min(miglun, Hmuro)
                mxlun = Math.Max(mxlun, Hmuro)
                xADS = xADS + Hmuro
            Next

            ' rettangolo parete inferiore
            xADS = 0
            yADS = yADS - Hsol
            ' The lower wall hangs below the slab band with the same length as the upper wall. Its
            ' layers never touch miglun or mxlun, so they have no effect on the mesh size.
            For i As Integer = pareteSotto.Materiali.Count - 1 To 0 Step -1
                P1 = New PonteTermicoFEM_Poligono(pareteSotto.Nome, CType(pareteSotto.Materiali(i).Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Hmuro = pareteSotto.Materiali(i).Spessore / mille

                P1.AggiungiRettangolo(xADS, yADS, Hmuro, -lunPareteSup)
                ptf.Poligoni.Add(P1)

                xADS = xADS + Hmuro
            Next


            ' With deltaSolaio > 0, a rectangle of width 1 and height Hsol is laid over the slab
            ' band from x = Lpar - deltaSolaio and passed to IntroduciElementoSopra.
            ' EliminaPoligoni is then called with its GUID, and the result replaces ptf.
            If deltaSolaio > 0 Then
                ' rettangolo trave sul solaio
                Dim ptfs As PonteTermicoFEM_Poligono
                If Not matTrave Is Nothing Then
                    ptfs = New PonteTermicoFEM_Poligono("trave", CType(matTrave.Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Else
                    ptfs = New PonteTermicoFEM_Poligono("trave", New Materiale, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                End If

                xADS = Lpar - deltaSolaio
                yADS = -lunPareteSup - Hsol

                ptfs.AggiungiRettangolo(xADS, yADS, 1, Hsol)
                ' This fixed GUID is the key later passed to EliminaPoligoni, so the two values
                ' must stay equal.
                ptfs.GUID = "xxxxxx"
                IntroduciElementoSopra(ptf, ptfs)
                ptf = EliminaPoligoni(ptf, ptfs.GUID)
                ' Lengthening the slab by deltaSolaio keeps its inner end at Lpar plus the
                ' original lunSolaio. Example: Lpar 0.3, deltaSolaio 0.1 and lunSolaio 1 give a
                ' slab from 0.2 to 1.3. The later endpoints Lpar + lunSolaio - deltaSolaio rely on
                ' this to land at 1.3.
                lunSolaio = lunSolaio + deltaSolaio
            End If

            ' rettangolo solaio
            xADS = Lpar - deltaSolaio
            yADS = -lunPareteSup
            ' Slab layers go in list order with index 0 on top, each spanning lunSolaio from the
            ' start x while yADS steps down by its thickness. This ordering is what Hstratitra
            ' assumes.
            For i As Integer = 0 To solaio.Materiali.Count - 1
                P1 = New PonteTermicoFEM_Poligono(solaio.Nome, CType(solaio.Materiali(i).Clone, Materiale), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Hmuro = solaio.Materiali(i).Spessore / mille

                P1.AggiungiRettangolo(xADS, yADS, lunSolaio, -Hmuro)
                ptf.Poligoni.Add(P1)

                If Hmuro > 0.01 Then miglun = Math.Min(miglun, Hmuro)
                mxlun = Math.Max(mxlun, Hmuro)

                yADS = yADS - Hmuro
            Next

            ' Without matTrave the beam gets an empty material, as the beam block above does.
            ' ltrave and strave are used without dividing by mille, so they must already be in
            ' metres.
            If ltrave > 0 Then
                ' rettangolo trave: c'è il materiale "caso speciale" nella condizione, lo prendo
                P1 = New PonteTermicoFEM_Poligono("trave", If(matTrave Is Nothing, New Materiale, CType(matTrave.Clone, Materiale)), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)

                ' The beam runs ltrave from the slab's start toward the exterior face. Its bottom
                ' is the chosen layer's bottom for tipoTrave 0 and 2. For tipoTrave 1 it is the
                ' layer's top minus strave, so the beam is flush with the layer's top. The
                ' rectangle rises by strave from there, and any other tipoTrave leaves the bottom
                ' at the layer's top.
                xADS = Lpar - ltrave - deltaSolaio
                yADS = -lunPareteSup - Hstratitra

                Select Case tipoTrave
                    Case 0
                        yADS = yADS - strato2
                    Case 1
                        yADS = yADS - strave
                    Case 2
                        yADS = yADS - strato2
                End Select

                P1.AggiungiRettangolo(xADS, yADS, ltrave, strave)
                ' Unlike the deltaSolaio rectangle, this polygon stays in the model, because no
                ' EliminaPoligoni call follows.
                IntroduciElementoSopra(ptf, P1)

            End If

            ' Each branch builds four measuring segments. doveZNR 0 puts the ZNR segments along
            ' the slab's underside at y = -(lunPareteSup + Hsol), while any other value puts them
            ' along the slab's top at y = -lunPareteSup.
            If VersoZNR Then
                If doveZNR = 0 Then

                    ' segmento esterno
                    Dim misura As New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + LpersuINT + Hsol), "B"))
                    misura.CreaPuntiMisuraU(Hsol + (lunPareteSup / 2), Lpar, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                    ' segmento esterno znr
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + Hsol), "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar + lunSolaio - deltaSolaio, -(lunPareteSup + Hsol), "B"))
                    misura.CreaPuntiMisuraU(Lsol + (lunSolaio / 2), Hsol, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)

                    ' segmento verso interno
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + Hsol), "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + LpersuINT + Hsol), "B"))
                    misura.CreaPuntiMisuraU((LpersuINT / 2), Lsol, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                    ' segmento znr interno
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lsol, -(lunPareteSup + Hsol), "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar + lunSolaio - deltaSolaio, -(lunPareteSup + Hsol), "B"))
                    misura.CreaPuntiMisuraU(lunSolaio / 2, Hsol, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                Else

                    ' segmento esterno
                    Dim misura As New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + Hsol), "B"))
                    misura.CreaPuntiMisuraU(lunPareteSup / 2, Lpar, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                    ' segmento esterno znr
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar + lunSolaio - deltaSolaio, -lunPareteSup, "B"))
                    misura.CreaPuntiMisuraU(Lpar + lunSolaio / 2, -Hsol, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)

                    ' segmento verso interno
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "B"))
                    misura.CreaPuntiMisuraU(lunPareteSup / 2, Lpar, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                    ' segmento znr interno
                    misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar, -lunPareteSup, "A"))
                    misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar + lunSolaio - deltaSolaio, -lunPareteSup, "B"))
                    misura.CreaPuntiMisuraU(lunSolaio / 2, -Hsol, 0.2)
                    ptf.SegmentiDiMisura.Add(misura)
                End If
            Else

                ' segmento esterno
                Dim misura As New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                ' Without a ZNR, an exterior line at x = 0 is paired with interior lines on both
                ' room sides: the upper wall's face at x = Lpar and the lower wall's face at x =
                ' Lsol.
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + Hsol), "B"))
                misura.CreaPuntiMisuraU(lunPareteSup / 2, Lpar, 0.2)
                ptf.SegmentiDiMisura.Add(misura)
                ' segmento esterno znr
                misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + Hsol), "A"))
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + LpersuINT + Hsol), "B"))
                misura.CreaPuntiMisuraU(LpersuINT / 2, Lsol, 0.2)
                ptf.SegmentiDiMisura.Add(misura)

                ' segmento verso interno
                misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar, 0, "A"))
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lpar, -lunPareteSup, "B"))
                misura.CreaPuntiMisuraU(lunPareteSup / 2, -Lpar, 0.2)
                ptf.SegmentiDiMisura.Add(misura)
                ' segmento znr interno
                misura = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lsol, -(lunPareteSup + Hsol), "A"))
                misura.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lsol, -(lunPareteSup + Hsol + LpersuINT), "B"))
                misura.CreaPuntiMisuraU(LpersuINT / 2, -Lsol, 0.2)
                ptf.SegmentiDiMisura.Add(misura)
            End If

            ' condizione esterna: direzione orizzontale flusso
            PCO = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            PCO.PuntoA = New PonteTermicoFEM_Punto(0, 0)
            ' The exterior condition covers the whole x = 0 edge, through the upper wall, slab
            ' band and lower wall, since LpersuINT equals lunPareteSup.
            PCO.PuntoB = New PonteTermicoFEM_Punto(0, -(LpersuINT + lunPareteSup) - Hsol)
            PCO.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ptf.CondizioniAlContorno.Add(PCO)

            ' condizione interna: direzione orizzontale flusso
            PCO = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            PCO.PuntoA = New PonteTermicoFEM_Punto(Lpar, 0)
            PCO.PuntoB = New PonteTermicoFEM_Punto(Lpar, -lunPareteSup)
            PCO.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ptf.CondizioniAlContorno.Add(PCO)

            ' condizione verso interno, direzione verticale flusso discendente
            PCO = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            PCO.PuntoA = New PonteTermicoFEM_Punto(Lpar, -lunPareteSup)
            ' The slab-top condition runs from the upper wall's interior face to the slab's inner
            ' end, the same endpoint the measures use.
            PCO.PuntoB = New PonteTermicoFEM_Punto(Lpar + lunSolaio - deltaSolaio, -lunPareteSup)
            PCO.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
            ptf.CondizioniAlContorno.Add(PCO)

            ' condizione interna: direzione orizzontale flusso
            PCO = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            PCO.PuntoA = New PonteTermicoFEM_Punto(Lsol, -(LpersuINT + Hsol))
            PCO.PuntoB = New PonteTermicoFEM_Punto(Lsol, -(LpersuINT + LpersuINT) - Hsol)
            PCO.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ptf.CondizioniAlContorno.Add(PCO)

            ' condizione verso interno, direzione verticale flusso ascendente
            PCO = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiAscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            PCO.PuntoA = New PonteTermicoFEM_Punto(Lsol, -LpersuINT - Hsol)
            ' The end x simplifies to Lpar + lunSolaio - deltaSolaio, so the underside condition
            ' ends where the slab-top one does. It starts instead at the lower wall's face, Lsol.
            PCO.PuntoB = New PonteTermicoFEM_Punto(Lsol + lunSolaio - (Lsol - Lpar + deltaSolaio), -LpersuINT - Hsol)
            PCO.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
            ptf.CondizioniAlContorno.Add(PCO)

            ' With doveZNR 0, the upper wall interior and the slab top (indices 1 and 2) take Tznr
            ' and the Znr position; with 1, the lower wall interior and the slab underside (3 and
            ' 4) do. Other values change no condition.
            If VersoZNR Then
                ' va fatto dopo il calcolo della parete sopra quindi qui o ancora meglio in "nominaPonte"
                Select Case doveZNR
                    Case 0
                        ptf.CondizioniAlContorno(1).Posizione = E_POSIZIONE.Znr
                        ptf.CondizioniAlContorno(1).Temperatura = Tznr

                        ptf.CondizioniAlContorno(2).Posizione = E_POSIZIONE.Znr
                        ptf.CondizioniAlContorno(2).Temperatura = Tznr
                    Case 1
                        ptf.CondizioniAlContorno(3).Posizione = E_POSIZIONE.Znr
                        ptf.CondizioniAlContorno(3).Temperatura = Tznr

                        ptf.CondizioniAlContorno(4).Posizione = E_POSIZIONE.Znr
                        ptf.CondizioniAlContorno(4).Temperatura = Tznr
                End Select
            End If

            ' quote orizzontali in basso esterno
            xSESTO = Lpar
            ' ncale, set to RsiAscendente, is the first argument of every AddQuotaV and AddQuotaH
            ' call. yADS here holds an x coordinate that places the vertical dimensions one upper
            ' wall thickness left of the exterior face.
            ncale = RsiAscendente
            yADS = -xSESTO
            ' Three stacked vertical dimensions cover the upper wall, the slab band and the lower
            ' wall, each listing its lower point first.
            AddQuotaV(ptf, ncale, yADS, -lunPareteSup, yADS, 0)
            AddQuotaV(ptf, ncale, yADS, -lunPareteSup - Hsol, yADS, -lunPareteSup)
            AddQuotaV(ptf, ncale, yADS, -lunPareteSup - Hsol - LpersuINT, yADS, -lunPareteSup - Hsol)

            ' The beam dimension sits half a wall thickness further out and spans strave downward
            ' from the chosen layer's top, which is where the beam lies for tipoTrave 0 and 1.
            yADS = -xSESTO - (Lpar / 2)
            If ltrave > 0 Then
                AddQuotaV(ptf, ncale, yADS, -lunPareteSup - Hstratitra - strave, yADS, -lunPareteSup - Hstratitra)
            End If

            ' The horizontal dimensions sit one lower wall thickness below the lower wall's
            ' bottom. The first spans the lower wall, and the second spans lunSolaio beyond its
            ' interior face.
            ybase = -lunPareteSup - Hsol - LpersuINT - Lsol

            ' base
            AddQuotaH(ptf, ncale, 0, ybase, Lsol, ybase)
            AddQuotaH(ptf, ncale, Lsol, ybase, Lsol + lunSolaio, ybase)

            ' compilo l'area massima mesh
            If miglun = Double.MaxValue Then miglun = Lpar / ventiMetri

            ' Mesh size comes only from layers thicker than 1 cm. If none exists, a twentieth of
            ' the upper wall thickness is used. If the thinnest such layer is also the thickest, a
            ' tenth of it is used. Example: no thick layer and Lpar 0.4 gives miglun 0.02 and
            ' AreaMaxMesh 0.004.
            If miglun = mxlun Then miglun = miglun / 10.0

            ' Example: if the thinnest layer over 1 cm is 0.05 m and the thickest is 0.25 m,
            ' AreaMaxMesh is 0.05 squared times 10, which is 0.025. A single 0.3 m layer alone
            ' gives miglun 0.03 and AreaMaxMesh 0.009.
            ptf.AreaMaxMesh = miglun ^ 2 * 10


            ptf.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_solaio
            ptf.Nome = My.Resources.Resources.Parete_con_pavimento


            ' lego la struttura e qualcos'altro
            ptf.IdStrutturaPrincipale = pareteSopra.Id
            ' The three Ids follow the order upper wall, slab, lower wall, the same roles the
            ' parameters have.
            ptf.IdStrutturaSecondaria = solaio.Id
            ptf.IdStrutturaTerziaria = pareteSotto.Id

            ptf.DirezionePeso = E_DIREZIONE_PESO.Y

            ' nome e codice 
            ptf.Autore = Strumenti.Abilitazione.CodiceClienteStrong
            ptf.DataModifica = Now

            ' The grid side is three times the upper wall length; for example, lunPareteSup 2
            ' gives L and H of 6.
            ptf.Griglia.L = 2 * lunPareteSup * 1.5
            ptf.Griglia.H = ptf.Griglia.L
            ptf.Griglia.Dx = 25
            ptf.Griglia.DxPrimario = 100
            ptf.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

            ' centro ponte a x=0 y=0
            CentraPonte(ptf)

            ' Indica i nomi strati da lla struttura
            NominaStrati(ptf, True)

            ' colora strati
            ColoraStrati(ptf)

            ' Assigning to the function name sets the return value. This is the ptf that
            ' EliminaPoligoni may have replaced, already centred, named and coloured.
            Crea_PareteConSolaio = ptf

        End Function

    End Class

End Namespace
