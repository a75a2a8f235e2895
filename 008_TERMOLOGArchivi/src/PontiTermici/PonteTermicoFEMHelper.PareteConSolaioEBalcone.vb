' Builds a two-dimensional finite-element model of the junction where an external wall, a floor
' slab and a projecting balcony meet, and supplies helpers that add walls, slabs, beams,
' rectangles and voids to an existing model. Crea_PareteConSolaioEBalcone stacks layered
' rectangles for the upper wall, the wall band at slab height, the lower wall, the slab and the
' balcony, with x = 0 on the outer wall face and y decreasing downward from 0 at the top. It then
' adds measurement segments, boundary conditions, dimension lines, mesh size and grid settings.
' Layer thicknesses are divided by mille before use. Voids are cut by inserting a temporary
' polygon tagged with GUID "xxxxxx" through IntroduciElementoSopra and then removing everything
' with that GUID through EliminaPoligoni.
Imports TERMOLOG.Archivi.Elementi
Imports System.Math

Namespace PontiTermici
    Partial Public Class PonteTermicoFEMHelper

        ' === CONSTANTI FISICHE =================================================================================================

        ' === NOMI CONDIZIONI AL CONTORNO USATE NEL CODICE ======================================================================

        ' === VALORI DA CONSIDERARE SIGNIFICATIVI ===============================================================================

        Public Shared Function Crea_PareteConSolaioEBalcone(lunPareteSup As Double, _
                                                   lunSolaio As Double, deltaSolaio As Double, _
                                                   lunBalcone As Double, StratoSolaio As Integer, _
                                                   ltrave As Double, strave As Double, tipoTrave As Integer, strato As Integer, _
                                                   pareteSopra As Opaca, solaio As Opaca, pareteSotto As Opaca, balcone As Opaca, _
                                                   matTrave As Materiale, Tint As Double, Test As Double, _
                                                   Tznr As Double, VersoZNR As Boolean, doveZNR As Integer) As PonteTermicoFEM

            ' The model is built in a fixed order: the layered solids first, then the optional
            ' carved offset and beam, the measurement segments, the boundary conditions, the
            ' dimension lines and the mesh, and finally CentraPonte, NominaStrati and ColoraStrati
            ' once all polygons are in place.
            Dim ponte As New PonteTermicoFEM

            ' When the slab's first layer is an air cavity, StratoSolaio is shifted by one, so the
            ' caller's count starts below that air layer while the sum that follows also takes in
            ' the air layer at index 0.
            If solaio.Materiali(0).Tipo = Materiale.E_TIPO.camera_daria Then StratoSolaio += 1

            Dim poligono As PonteTermicoFEM_Poligono
            Dim lati_SP_SS As Double
            Dim daArriva As Double
            Dim daMin As Double
            Dim daMax As Double
            Dim smMin As Double
            Dim dbArriva As Double
            Dim hp As Double
            Dim hs As Double

            Dim st As Double
            Dim sstrato As Double
            Dim lunbin As Double
            Dim strAll As Double
            Dim CAC As PonteTermicoFEM_CondizioneAlContorno

            Dim arr As Double
            Dim qt As PonteTermicoFEM_Quota
            Dim xq As Double
            Dim yq As Double
            Dim sB As Double

            ' strAll is the depth from the top of the slab to the bottom of layer StratoSolaio -
            ' 1. For example, StratoSolaio = 2 with layers of 20 and 40 gives (20 + 40) / mille,
            ' and the balcony top is later placed at that depth.
            For i As Integer = 0 To StratoSolaio - 1
                strAll += solaio.Materiali.Item(i).Spessore / mille
            Next
            ' strato gets the same air-cavity shift. st is the thickness of the layer that holds
            ' the beam, and lunbin is the summed thickness of every layer above it, so the beam's
            ' band starts lunbin below the slab top.
            If solaio.Materiali(0).Tipo = Materiale.E_TIPO.camera_daria Then strato += 1
            st = solaio.Materiali(strato).Spessore / mille
            For i As Integer = 0 To strato - 1
                lunbin += solaio.Materiali.Item(i).Spessore / mille
            Next

            ' Only type 0 overrides the caller's beam height with the thickness of layer strato.
            ' Types 1 and 2 keep the strave that was passed in.
            Select Case tipoTrave
                Case 0
                    strave = st
            End Select

            ' strAll, st and lunbin above are read from the layer lists before these
            ' PulisciStruttura calls run.
            PulisciStruttura(balcone, True)
            PulisciStruttura(pareteSopra, True)
            PulisciStruttura(solaio, True)
            PulisciStruttura(pareteSotto, True)

            ' deltaSolaio arrives in the same units as layer thicknesses and is divided by mille
            ' here, so every later coordinate shares one unit.
            deltaSolaio = deltaSolaio / mille

            lati_SP_SS = pareteSopra.Spessore / mille   ' Misura laterale della zona sopra e sotto (solo parete)
            hp = pareteSotto.Spessore / mille           ' altezza della parete sotto
            hs = solaio.Spessore / mille                ' spessore dle solaio

            ' Determina la lunghezza rasonabile delle parti inferiori
            smMin = Double.MaxValue
            ' The lower-wall strip height is three times the lower wall thickness, with a floor of
            ' 1.0. Above that floor it is rounded through CInt to a whole multiple of
            ' RsiAscendente: if 3·hp is 2.3 times RsiAscendente, CInt(2.8) = 3, so sstrato becomes
            ' 3 × RsiAscendente.
            sstrato = 3.0 * hp                          ' parti inferiore e superiore in funzione della parete sotto
            If sstrato < 1.0 Then
                sstrato = 1.0
            Else
                sstrato = RsiAscendente * CInt((0.5 + sstrato / RsiAscendente))
            End If
            ' A zero upper-wall height falls back to the lower-strip height computed above.
            If lunPareteSup = 0 Then lunPareteSup = sstrato
            If lunSolaio = 0 Then lunSolaio = 3.0 * hs
            ' The slab length gets the same treatment as sstrato: a default of three slab
            ' thicknesses, a minimum of 1.0, and otherwise rounding to a multiple of
            ' RsiAscendente.
            If lunSolaio < 1.0 Then
                lunSolaio = 1.0
            Else
                lunSolaio = RsiAscendente * CInt((0.5 + lunSolaio / RsiAscendente))
            End If

            ' Ricopia la parete sopra
            For i As Integer = pareteSopra.Materiali.Count - 1 To 0 Step -1
                ' Layers are read from last to first, so the last layer sits at x = 0 on the outer
                ' side. Each rectangle starts at daMin, is one layer thick, and runs from y = 0
                ' down by lunPareteSup.
                poligono = New PonteTermicoFEM_Poligono(pareteSopra.Nome, pareteSopra.Materiali.Item(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daArriva = pareteSopra.Materiali.Item(i).Spessore / mille
                poligono.AggiungiRettangolo(daMin, dbArriva, daArriva, -lunPareteSup)
                ponte.Poligoni.Add(poligono)
                ' Only layers thicker than 1 cm can lower smMin. daMax tracks the thickest layer
                ' seen, and both feed the mesh size.
                If daArriva > 0.01 Then smMin = Min(smMin, daArriva)
                daMax = Max(daMax, daArriva)
                daMin += daArriva
            Next

            ' Avanza a partire dalla parete sopra
            daMin = 0.0
            ' dbArriva moves to the bottom of the upper wall, -lunPareteSup, where the band at
            ' slab height begins.
            dbArriva -= lunPareteSup

            ' Ricopia la parete in basso
            For i As Integer = pareteSopra.Materiali.Count - 1 To 0 Step -1
                ' The wall band beside the slab reuses the upper wall's layers, not the lower
                ' wall's, over a height of hs, so the upper wall continues through the slab
                ' thickness.
                poligono = New PonteTermicoFEM_Poligono(pareteSopra.Nome, pareteSopra.Materiali.Item(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daArriva = pareteSopra.Materiali.Item(i).Spessore / mille
                poligono.AggiungiRettangolo(daMin, dbArriva, daArriva, -hs)
                ponte.Poligoni.Add(poligono)
                If daArriva > 0.01 Then smMin = Min(smMin, daArriva)
                daMax = Max(daMax, daArriva)
                daMin += daArriva
            Next

            ' Avanza a partire dalla parete sotto
            daMin = 0.0
            ' dbArriva is now -lunPareteSup - hs, the top of the lower wall.
            dbArriva -= hs

            ' Ricopia la parete sotto
            For i As Integer = pareteSotto.Materiali.Count - 1 To 0 Step -1
                ' The lower wall has its own layers and thicknesses, and this loop leaves smMin
                ' and daMax unchanged, so its layers do not affect the mesh size.
                poligono = New PonteTermicoFEM_Poligono(pareteSotto.Nome, pareteSotto.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daArriva = pareteSotto.Materiali.Item(i).Spessore / mille
                poligono.AggiungiRettangolo(daMin, dbArriva, daArriva, -lunPareteSup)
                ponte.Poligoni.Add(poligono)
                daMin += daArriva
            Next


            Dim trave As PonteTermicoFEM_Poligono

            ' With an offset, a temporary element one unit wide and hs tall is placed at the slab
            ' level, starting deltaSolaio inside the inner face of the upper wall, and is then
            ' removed by GUID to clear that band before the slab is laid.
            If deltaSolaio > 0.0 Then           ' Esiste uno sfalsamento

                ' 20240703
                If Not matTrave Is Nothing Then
                    trave = New PonteTermicoFEM_Poligono("trave", matTrave.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                Else
                    trave = New PonteTermicoFEM_Poligono("trave", New Materiale, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                End If
                ' The rectangle starts at the bottom of the slab band and rises by hs, so it
                ' covers the full slab height from x = lati_SP_SS - deltaSolaio.
                daMin = lati_SP_SS - deltaSolaio
                dbArriva = -lunPareteSup - hs
                trave.AggiungiRettangolo(daMin, dbArriva, 1.0, hs)
                ' EliminaPoligoni selects by this GUID, so the tag has to be set before
                ' IntroduciElementoSopra and has to match on both calls.
                trave.GUID = "xxxxxx"
                IntroduciElementoSopra(ponte, trave)

                ' Elemina l'elemento fittizio appena introdotto
                ponte = EliminaPoligoni(ponte, trave.GUID)

                ' Il solaio è ora più lungo
                lunSolaio += deltaSolaio

            End If

            ' Ricopia il solaio
            daMin = lati_SP_SS - deltaSolaio
            ' Slab layers are stacked downward from the bottom of the upper wall. Each one is
            ' lunSolaio long and one layer thick, in list order from the top layer down.
            dbArriva = -lunPareteSup

            For i As Integer = 0 To solaio.Materiali.Count - 1         ' parte dal primo strato
                poligono = New PonteTermicoFEM_Poligono(solaio.Nome, solaio.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daArriva = solaio.Materiali.Item(i).Spessore / mille
                poligono.AggiungiRettangolo(daMin, dbArriva, lunSolaio, -daArriva)
                ponte.Poligoni.Add(poligono)
                If daArriva > 0.01 Then smMin = Min(smMin, daArriva)
                daMax = Max(daMax, daArriva)
                dbArriva -= daArriva
            Next

            ' Fa avanzare dbArriva con dal verso opposto
            daMin = -lunBalcone
            ' The balcony runs from x = -lunBalcone to the outer face at x = 0, and its top is set
            ' strAll below the slab top, so it lines up with the bottom of layer StratoSolaio - 1.
            dbArriva = -lunPareteSup - strAll      ' Determina l'altezza del balcone

            ' Ricopia il balcone
            For i As Integer = 0 To balcone.Materiali.Count - 1
                ' Balcony layers stack downward the same way as the slab layers, and they feed
                ' smMin and daMax.
                poligono = New PonteTermicoFEM_Poligono(balcone.Nome, balcone.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daArriva = balcone.Materiali.Item(i).Spessore / mille
                poligono.AggiungiRettangolo(daMin, dbArriva, lunBalcone, -daArriva)
                ponte.Poligoni.Add(poligono)
                dbArriva -= daArriva
                If daArriva > 0.01 Then smMin = Min(smMin, daArriva)
                daMax = Max(daMax, daArriva)
            Next

            ' sB, the total balcony thickness, sets the lower edge of the exterior boundary around
            ' the balcony and the optional balcony dimension line.
            sB = balcone.Spessore / mille

            ' The beam ends at the slab's start, lati_SP_SS - deltaSolaio, and extends ltrave
            ' toward the outside. A missing matTrave falls back to a new default Materiale.
            If ltrave > 0.0 Then
                ' introduce lo sfalsamento
                Dim poligonoTrave = New PonteTermicoFEM_Poligono("trave", If(matTrave Is Nothing, New Materiale, matTrave.Clone), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                daMin = lati_SP_SS - ltrave - deltaSolaio
                ' The reference point is the top of layer strato. Each case then sets the beam's
                ' lower edge, and the rectangle rises by strave from there.
                dbArriva = -lunPareteSup - lunbin

                ' ========== NB si lavora dall'alto
                Select Case tipoTrave
                    ' Type 0 fills exactly layer strato. Type 1 hangs strave below its top: with
                    ' lunbin = 0.05 and strave = 0.3 the beam spans -lunPareteSup - 0.35 to
                    ' -lunPareteSup - 0.05. Type 2 rises strave from the bottom of layer strato.
                    ' Any other type rises strave from its top.
                    Case 0 : dbArriva -= st                            ' La trave è nello spessore del solaio
                    Case 1 : dbArriva -= strave                        ' La trave ha un'altezza differente
                    Case 2 : dbArriva -= st                            ' La trave è nello spessore del solaio

                End Select
                ' IntroduciElementoSopra places the beam over the polygons already built.
                poligonoTrave.AggiungiRettangolo(daMin, dbArriva, ltrave, strave)
                IntroduciElementoSopra(ponte, poligonoTrave)
            End If

            ' Each measurement segment has a calculation line from point A to point B, plus
            ' measurement points made by CreaPuntiMisuraU. The unheated-zone branch marks the
            ' segments on the side of that zone with E_POSIZIONE.Znr.
            Dim szm As PonteTermicoFEM_SegmentoDiMisura       ' segmento di misura

            ' Introduce i segmenti di misura nel caso 
            If VersoZNR Then
                ' doveZNR = 0 puts the zone above the slab. Every other value takes the Case Else
                ' layout, but only values 0 and 1 change the boundary conditions further down.
                Select Case doveZNR
                    Case 0 ' zona sopra solaio
                        ' parete esterna a sinistra
                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + sstrato + hs), "B"))
                        szm.CreaPuntiMisuraU(hs + lunPareteSup / 2.0, lati_SP_SS, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + hs), "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(hp + lunSolaio - deltaSolaio, -(lunPareteSup + hs), "B"))
                        szm.CreaPuntiMisuraU(hp + lunSolaio / 2.0, hs, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        ' parete interna
                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + hs), "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + sstrato + hs), "B"))
                        szm.CreaPuntiMisuraU(sstrato / 2.0, hp, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(hp, -(lunPareteSup + hs), "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(hp + lunSolaio - deltaSolaio, -(lunPareteSup + hs), "B"))
                        szm.CreaPuntiMisuraU(lunSolaio / 2.0, hs, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                    Case Else
                        ' parete esterna a sinistra
                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                        ' Here the zone segments run along the slab top at y = -lunPareteSup,
                        ' while the two other segments follow the upper wall from y = 0.
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + hs), "B"))
                        szm.CreaPuntiMisuraU(lunPareteSup / 2.0, lati_SP_SS, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lati_SP_SS + lunSolaio - deltaSolaio, -lunPareteSup, "B"))
                        szm.CreaPuntiMisuraU(lati_SP_SS + lunSolaio / 2.0, -hs, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        ' parete interna
                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "B"))
                        szm.CreaPuntiMisuraU(lunPareteSup / 2.0, lati_SP_SS, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)

                        szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lati_SP_SS, -lunPareteSup, "A"))
                        szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lati_SP_SS + lunSolaio - deltaSolaio, -lunPareteSup, "B"))
                        szm.CreaPuntiMisuraU(lunSolaio / 2.0, -hs, 0.2)
                        ponte.SegmentiDiMisura.Add(szm)
                End Select
            Else
                ' parete esterna a sinistra
                szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                ' With no unheated zone there are four segments: two on the outer face covering
                ' the upper part and the lower strip, and two on the inner faces of the upper and
                ' lower walls.
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))                              ' era corretto 20220817
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + hs), "B"))
                szm.CreaPuntiMisuraU(lunPareteSup / 2.0, lati_SP_SS, 0.2)
                ponte.SegmentiDiMisura.Add(szm)

                szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + hs), "A"))
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + sstrato + hs), "B"))
                szm.CreaPuntiMisuraU(sstrato / 2.0, hp, 0.2)
                ponte.SegmentiDiMisura.Add(szm)

                szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lati_SP_SS, 0, "A"))
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lati_SP_SS, -lunPareteSup, "B"))
                szm.CreaPuntiMisuraU(lunPareteSup / 2.0, -lati_SP_SS, 0.2)         ' modificato 18022019
                ponte.SegmentiDiMisura.Add(szm)

                szm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(hp, -(lunPareteSup + hs), "A"))
                szm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(hp, -(lunPareteSup + hs + sstrato), "B"))
                szm.CreaPuntiMisuraU(sstrato / 2.0, -hp, 0.2)
                ponte.SegmentiDiMisura.Add(szm)

            End If

            ' Creazione condizioni al contorno
            ' temp esterna direzione orizzontale flusso
            CAC = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' Indexes 0 to 4 use the exterior temperature and follow the outer outline in order:
            ' down the wall face to the balcony top, out along the balcony top, down the balcony
            ' tip, back under the balcony, and down the wall face again.
            CAC.PuntoA = New PonteTermicoFEM_Punto(0.0, 0.0)
            CAC.PuntoB = New PonteTermicoFEM_Punto(0.0, -sstrato - strAll)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ponte.CondizioniAlContorno.Add(CAC)

            CAC = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' Along the top of the balcony the flow direction is marked as downward.
            CAC.PuntoA = New PonteTermicoFEM_Punto(0.0, -sstrato - strAll)
            CAC.PuntoB = New PonteTermicoFEM_Punto(-lunBalcone, -sstrato - strAll)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
            ponte.CondizioniAlContorno.Add(CAC)

            CAC = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' The vertical edge at the balcony tip spans the full balcony thickness sB.
            CAC.PuntoA = New PonteTermicoFEM_Punto(-lunBalcone, -sstrato - strAll)
            CAC.PuntoB = New PonteTermicoFEM_Punto(-lunBalcone, -sstrato - strAll - sB)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ponte.CondizioniAlContorno.Add(CAC)

            CAC = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' The underside of the balcony is marked for upward flow.
            CAC.PuntoA = New PonteTermicoFEM_Punto(-lunBalcone, -sstrato - strAll - sB)
            CAC.PuntoB = New PonteTermicoFEM_Punto(0.0, -sstrato - strAll - sB)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
            ponte.CondizioniAlContorno.Add(CAC)

            CAC = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' This runs from the balcony underside down the outer face of the lower part.
            CAC.PuntoA = New PonteTermicoFEM_Punto(0.0, -sstrato - strAll - sB)
            CAC.PuntoB = New PonteTermicoFEM_Punto(0.0, -sstrato - sstrato - hs)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ponte.CondizioniAlContorno.Add(CAC)

            ' temp interna direzione orizzontale flusso
            CAC = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' Index 5 is the inner face of the upper wall. Its position in the list is used by the
            ' unheated-zone switch below.
            CAC.PuntoA = New PonteTermicoFEM_Punto(lati_SP_SS, 0.0)
            CAC.PuntoB = New PonteTermicoFEM_Punto(lati_SP_SS, -lunPareteSup)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ponte.CondizioniAlContorno.Add(CAC)

            ' temp interna direzione verticale flusso
            CAC = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' Index 6 is the top of the slab, where flow is downward. It ends at lati_SP_SS +
            ' lunSolaio - deltaSolaio, the slab's far end.
            CAC.PuntoA = New PonteTermicoFEM_Punto(lati_SP_SS, -lunPareteSup)
            CAC.PuntoB = New PonteTermicoFEM_Punto(lati_SP_SS + lunSolaio - deltaSolaio, -lunPareteSup)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
            ponte.CondizioniAlContorno.Add(CAC)

            ' temp interna direzione orizzontale flusso
            CAC = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            ' Index 7 is the inner face of the lower wall, at x = hp.
            CAC.PuntoA = New PonteTermicoFEM_Punto(hp, -(sstrato + hs))
            CAC.PuntoB = New PonteTermicoFEM_Punto(hp, -(sstrato + sstrato) - hs)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            ponte.CondizioniAlContorno.Add(CAC)

            ' temp interna direzione verticale flusso
            CAC = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiAscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            CAC.PuntoA = New PonteTermicoFEM_Punto(hp, -sstrato - hs)
            ' Index 8 is the slab underside. The end x reduces to lati_SP_SS + lunSolaio -
            ' deltaSolaio: with hp = 0.3, lati_SP_SS = 0.3, lunSolaio = 1.2 and deltaSolaio = 0.1,
            ' that is 0.3 + 1.2 - 0.1 = 1.4, the same end as index 6.
            CAC.PuntoB = New PonteTermicoFEM_Punto(hp + lunSolaio - (hp - lati_SP_SS + deltaSolaio), -sstrato - hs)
            CAC.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
            ponte.CondizioniAlContorno.Add(CAC)

            ' Deve variare le condizioni al contorno 
            If VersoZNR Then
                ' These fixed indexes depend on the order of the Add calls above. Inserting or
                ' moving a condition would switch the wrong surfaces. Value 0 moves the upper
                ' room's surfaces (5 and 6) to Tznr, and value 1 moves the lower room's (7 and 8).
                Select Case doveZNR
                    Case 0
                        ponte.CondizioniAlContorno(5).Posizione = E_POSIZIONE.Znr
                        ponte.CondizioniAlContorno(5).Temperatura = Tznr
                        ponte.CondizioniAlContorno(6).Posizione = E_POSIZIONE.Znr
                        ponte.CondizioniAlContorno(6).Temperatura = Tznr
                    Case 1
                        ponte.CondizioniAlContorno(7).Posizione = E_POSIZIONE.Znr
                        ponte.CondizioniAlContorno(7).Temperatura = Tznr
                        ponte.CondizioniAlContorno(8).Posizione = E_POSIZIONE.Znr
                        ponte.CondizioniAlContorno(8).Temperatura = Tznr
                End Select
            End If

            ' Vertical dimension lines are drawn at x = -(lati_SP_SS + lunBalcone), one wall
            ' thickness beyond the balcony tip, so they stay clear of the geometry.
            arr = lati_SP_SS + lunBalcone
            qt = New PonteTermicoFEM_Quota

            ' Inserisce le quote verticali
            xq = -arr
            AddQuotaV(ponte, RsiAscendente, xq, -lunPareteSup, xq, 0.0)
            AddQuotaV(ponte, RsiAscendente, xq, -lunPareteSup - hs, xq, -lunPareteSup)
            AddQuotaV(ponte, RsiAscendente, xq, -lunPareteSup - hs - sstrato, xq, -lunPareteSup - hs)   ' spessore della parete
            ' A separate balcony-thickness dimension is added only when it differs from the slab
            ' thickness by more than 0.01, and it is shifted half a wall thickness further out so
            ' it does not overlap the slab dimension.
            If Abs(hs - sB) > 0.01 Then  'modificato 20150203
                xq = -arr - lati_SP_SS / 2.0
                AddQuotaV(ponte, RsiAscendente, xq, -lunPareteSup - sB, xq, -lunPareteSup)   ' spessore balcone   modificato 20150203
            End If

            ' Inserisce le quote orizzontali
            yq = -lunPareteSup - hs - sstrato - hp
            ' The horizontal dimensions sit below the lowest drawn edge and chain the balcony
            ' length, the lower wall thickness and the slab length from x = -lunBalcone to hp +
            ' lunSolaio.
            AddQuotaH(ponte, RsiAscendente, -lunBalcone, yq, 0.0, yq)
            AddQuotaH(ponte, RsiAscendente, 0.0, yq, hp, yq)
            AddQuotaH(ponte, RsiAscendente, hp, yq, hp + lunSolaio, yq)

            ' With no layer over 1 cm, the mesh size falls back to a twentieth of the upper wall
            ' thickness. A 0.3 m wall gives 0.015, so AreaMaxMesh = 0.015² × 10 = 0.00225. When
            ' the only candidate equals the thickest layer, it is divided by 10: a single 1.2 m
            ' layer gives 0.12 and an area of 0.144.
            If smMin = Double.MaxValue Then smMin = lati_SP_SS / ventiMetri
            If smMin = daMax Then smMin = smMin / 10
            ponte.AreaMaxMesh = smMin ^ 2 * 10.0

            ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Balcone

            ' The model's name comes from a resource string, and the three structure ids link it
            ' to the upper wall, the slab and the lower wall. The balcony structure is not linked.
            ponte.Nome = My.Resources.Parete_con_pavimento

            ponte.IdStrutturaPrincipale = pareteSopra.Id
            ponte.IdStrutturaSecondaria = solaio.Id
            ponte.IdStrutturaTerziaria = pareteSotto.Id
            ponte.DirezionePeso = E_DIREZIONE_PESO.Y
            ponte.Autore = CStr(Strumenti.Abilitazione.CodiceClienteStrong)
            ponte.DataModifica = Now
            ' The grid side is three times the upper wall height, truncated through CInt:
            ' lunPareteSup = 1.0 gives L = H = 3.
            ponte.Griglia.L = CInt(2 * lunPareteSup * 1.5)
            ponte.Griglia.H = ponte.Griglia.L
            ponte.Griglia.Dx = 25
            ponte.Griglia.DxPrimario = 100
            ponte.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

            ' Centering, naming and colouring run last, on the finished set of polygons.
            CentraPonte(ponte)
            NominaStrati(ponte, True)
            ColoraStrati(ponte)                         ' dà i colori agli strati

            Return ponte

        End Function

        ''' <summary>
        ''' Places the dimension label at PuntoC, offset by baffo from the line and level with its
        ''' midpoint. The sign of baffo flips when the line runs downward (y2 &lt; y1), so the label
        ''' always sits on one side relative to the direction of the line.
        ''' </summary>
        Private Shared Sub AddQuotaV(ponte As PonteTermicoFEM, baffo As Double, x1 As Double, y1 As Double, _
                                  x2 As Double, y2 As Double)
            Dim d As Double
            d = y2 - y1
            ' Every call in Crea_PareteConSolaioEBalcone passes y2 > y1, so there the label lands
            ' baffo to the left of x1.
            If d < 0 Then baffo = -baffo

            Dim q As New PonteTermicoFEM_Quota
            q.PuntoA = New PonteTermicoFEM_Punto(x1, y1)
            q.PuntoB = New PonteTermicoFEM_Punto(x2, y2)
            q.PuntoC = New PonteTermicoFEM_Punto(x1 - baffo, (q.PuntoA.y + q.PuntoB.y) / 2)
            ponte.Quote.Add(q)

        End Sub
        ''' <summary>
        ''' The horizontal variant has no sign flip. The label sits at the midpoint of x and is
        ''' always baffo below y1.
        ''' </summary>
        Private Shared Sub AddQuotaH(ponte As PonteTermicoFEM, baffo As Double, x1 As Double, y1 As Double, _
                                     x2 As Double, y2 As Double)
            Dim q As New PonteTermicoFEM_Quota
            q.PuntoA = New PonteTermicoFEM_Punto(x1, y1)
            q.PuntoB = New PonteTermicoFEM_Punto(x2, y2)
            q.PuntoC = New PonteTermicoFEM_Punto((q.PuntoA.x + q.PuntoB.x) / 2, y1 - baffo)
            ponte.Quote.Add(q)

        End Sub


        ''' <summary>
        ''' Inserisce una parete in un ponte create in precedenza
        ''' </summary>
        ''' <param name="ponte"></param>
        ''' <param name="parete"></param>
        ''' <param name="dx"></param>
        ''' <param name="dy"></param>
        ''' <remarks></remarks>
        Public Shared Function Inserisci_Parete(ponte As PonteTermicoFEM, parete As Opaca, _
                                     x As Double, y As Double, lunghezza As Double, _
                                     ByVal dx As Double, ByVal dy As Double, _
                                     ByRef smMin As Double, ByRef smMax As Double,
                                     Optional angolo As Double = 0) As PonteTermicoFEM
            ' Inserisce la parete
            Dim poligono As PonteTermicoFEM_Poligono
            Dim da As Double

            ' With On Error Resume Next, a failing statement is skipped and the loop continues, so
            ' the caller always gets ponte back, even when some layers were not added.
            On Error Resume Next

            ' Each next layer starts da*dy further along x and da*dx lower in y. dx = 0, dy = 1
            ' stacks layers rightward, and dx = 1, dy = 0 stacks them downward. smMin and smMax
            ' accumulate across calls, and only layers over 1 cm lower smMin.
            For i As Integer = parete.Materiali.Count - 1 To 0 Step -1
                ' Layers are read from last to first, as in the upper wall of
                ' Crea_PareteConSolaioEBalcone. Each rectangle is da wide and lunghezza tall.
                poligono = New PonteTermicoFEM_Poligono(parete.Nome, parete.Materiali(i).Clone(), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                da = parete.Materiali(i).Spessore / mille

                poligono.AggiungiRettangolo(x, y, da, lunghezza)
                ' Each layer is rotated about its own starting corner (x, y), which has already
                ' moved by the layers before it.
                If angolo <> 0 Then RuotaPoligono(poligono, x, y, angolo)
                ponte.Poligoni.Add(poligono)
                If da > 0.01 Then smMin = Min(smMin, da)
                smMax = Max(smMax, da)
                x += da * dy
                y -= da * dx
            Next

            Return ponte

        End Function

        ''' <summary>
        ''' Inserisce un solaio in un ponte
        ''' </summary>
        ''' <param name="ponte"></param>
        ''' <param name="solaio"></param>
        ''' <param name="dx"></param>
        ''' <param name="dy"></param>
        ''' <remarks></remarks>
        Public Shared Function Inserisci_Solaio(ponte As PonteTermicoFEM, solaio As Opaca, _
                                     x As Double, y As Double, lunghezza As Double, _
                                     ByVal dx As Double, ByVal dy As Double, _
                                     ByRef smMin As Double, ByRef smMax As Double,
                                     Optional angolo As Double = 0) As PonteTermicoFEM
            ' Inserisce il solaio
            Dim poligono As PonteTermicoFEM_Poligono
            Dim da As Double

            ' Errors are ignored here too, and the loop carries on with the next statement.
            On Error Resume Next

            ' Slab layers go in list order, each lunghezza long and extending da downward from y.
            ' With dx = 1 and dy = 0 each next layer starts directly below the previous one. smMin
            ' and smMax build up across calls as in Inserisci_Parete.
            For i As Integer = 0 To solaio.Materiali.Count - 1
                poligono = New PonteTermicoFEM_Poligono(solaio.Nome, solaio.Materiali(i).Clone(), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                da = solaio.Materiali(i).Spessore / mille
                poligono.AggiungiRettangolo(x, y, lunghezza, -da)
                If angolo <> 0 Then RuotaPoligono(poligono, x, y, angolo)
                ponte.Poligoni.Add(poligono)
                If da > 0.01 Then smMin = Min(smMin, da)
                smMax = Max(smMax, da)
                x += da * dy
                y -= da * dx
            Next

            Return ponte

        End Function


        ''' <summary>
        ''' Introduce una trave dentro la parete.
        ''' </summary>
        ''' <param name="ponte"></param>
        ''' <param name="Lsup"></param>
        ''' <param name="Linf"></param>
        ''' <param name="Hsup"></param>
        ''' <param name="Hinf"></param>
        ''' <remarks></remarks>
        Public Shared Function Inserisci_T(ponte As PonteTermicoFEM, nome As String, materiale As Materiale, _
                                        x As Double, y As Double, angolo As Double, _
                                      Lsup As Double, Linf As Double, Hsup As Double, Hinf As Double, _
                                      buca As Boolean) As PonteTermicoFEM
            ' Inserisce la trave a T
            Dim poligono As PonteTermicoFEM_Poligono
            Dim delta As Double

            On Error Resume Next

            ' The upper part is centred on the base: with Linf = 0.4 and Lsup = 0.2, delta = 0.1
            ' and the upper part spans x + 0.1 to x + 0.3. When Lsup > Linf, delta is negative and
            ' the upper part overhangs the base.
            delta = (Linf - Lsup) / 2

            ' The eight vertices trace the outline counter-clockwise: the base rectangle Linf by
            ' Hinf, then the centred upper part Hsup tall on top of it.
            poligono = New PonteTermicoFEM_Poligono(nome, materiale.Clone(), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + Linf, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + Linf, y + Hinf))
            poligono.Punti.Add(New PonteTermicoFEM_Punto((x + Linf) - delta, y + Hinf))
            poligono.Punti.Add(New PonteTermicoFEM_Punto((x + Linf) - delta, y + Hinf + Hsup))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + delta, y + Hinf + Hsup))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + delta, y + Hinf))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y + Hinf))
            ' RuotaIlPoligono turns the shape about its first vertex, which is (x, y).
            If angolo <> 0 Then RuotaIlPoligono(angolo, poligono)
            ' With buca set, the shape goes through IntroduciElementoSopra over the existing
            ' polygons. Otherwise it is simply added to the list.
            If buca Then
                IntroduciElementoSopra(ponte, poligono)
            Else
                ponte.Poligoni.Add(poligono)
            End If

            Return ponte

        End Function


        ''' <summary>
        ''' Works like Inserisci_T with a plain Linf by Hinf rectangle anchored at (x, y), rotated
        ''' about that corner, with the same buca choice between IntroduciElementoSopra and a plain
        ''' add.
        ''' </summary>
        Public Shared Function Inserisci_Rettangolare(ponte As PonteTermicoFEM, nome As String, materiale As Materiale, _
                                        x As Double, y As Double, angolo As Double, _
                                       Linf As Double, Hinf As Double, buca As Boolean) As PonteTermicoFEM
            ' Inserisce la trave a Rettangolare
            Dim poligono As PonteTermicoFEM_Poligono

            On Error Resume Next

            poligono = New PonteTermicoFEM_Poligono(nome, materiale.Clone(), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + Linf, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + Linf, y + Hinf))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y + Hinf))

            If angolo <> 0 Then RuotaIlPoligono(angolo, poligono)
            If buca Then
                IntroduciElementoSopra(ponte, poligono)
            Else
                ponte.Poligoni.Add(poligono)
            End If

            Return ponte

        End Function

        ''' <summary>
        ''' The pivot is taken from a Clone of the first vertex before the loop, so it is fixed
        ''' before any vertex, including the first, is passed to RuotaPunto.
        ''' </summary>
        Private Shared Sub RuotaIlPoligono(angolo As Double, ByRef poligono As PonteTermicoFEM_Poligono)
            ' Ruota il poligono di ango intorno al primo Vertice
            Dim PC As PonteTermicoFEM_Punto = poligono.Punti.Item(0).Clone           'ora ruota
            For Each p As PonteTermicoFEM_Punto In poligono.Punti
                RuotaPunto(p, PC, angolo)
            Next
        End Sub


        ''' <summary>
        ''' Introduce un rettangolo
        ''' </summary>
        ''' <param name="materiale"></param>
        ''' <param name="x"></param>
        ''' <param name="y"></param>
        ''' <param name="L"></param>
        ''' <param name="H"></param>
        ''' <remarks></remarks>
        Public Shared Function Inserisci_Rettangolo(ponte As PonteTermicoFEM, nome As String, materiale As Materiale, _
                                        x As Double, y As Double, angolo As Double, _
                                       L As Double, H As Double) As PonteTermicoFEM
            ' Inserisce la trave a Rettangolare
            Dim poligono As PonteTermicoFEM_Poligono

            On Error Resume Next

            poligono = New PonteTermicoFEM_Poligono(nome, materiale.Clone(), PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + L, y))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x + L, y + H))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(x, y + H))

            ' Here the rectangle is added to the list before it is rotated, and it never goes
            ' through IntroduciElementoSopra.
            ponte.Poligoni.Add(poligono)
            If angolo <> 0 Then RuotaIlPoligono(angolo, poligono)

            Return ponte

        End Function

        ''' <summary>
        ''' Introduce un vuoto in un qualunque ponte termico
        ''' </summary>
        ''' <param name="ponte"></param>
        ''' <param name="x"></param>
        ''' <param name="y"></param>
        ''' <param name="L"></param>
        ''' <param name="H"></param>
        ''' <remarks></remarks>
        Public Shared Function Inserisci_Scasso(ponte As PonteTermicoFEM, x As Double, y As Double, _
                                       L As Double, H As Double, angolo As Double) As PonteTermicoFEM
            ' Inserisce il vuoto
            Dim poligonoTrave As PonteTermicoFEM_Poligono

            ' A new default Materiale fills the temporary polygon. The polygon only exists to be
            ' removed, together with whatever it was placed over, by the GUID step below.
            Dim materiale As New Materiale             'introduce un vuoto

            poligonoTrave = New PonteTermicoFEM_Poligono("trave", materiale.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            poligonoTrave.AggiungiRettangolo(x, y, L, H)
            ' Rotation uses RuotaPoligono about (x, y), the corner passed in. Unlike the other
            ' Inserisci helpers, this function has no On Error Resume Next, so errors reach the
            ' caller.
            If angolo <> 0 Then RuotaPoligono(poligonoTrave, x, y, angolo)

            ' The tag must be set before IntroduciElementoSopra so that EliminaPoligoni can find
            ' the polygons by it.
            poligonoTrave.GUID = "xxxxxx"
            IntroduciElementoSopra(ponte, poligonoTrave)

            ' The returned model is the one EliminaPoligoni gives back, so callers must use the
            ' return value and not the ponte they passed in.
            ponte = EliminaPoligoni(ponte, poligonoTrave.GUID)    ' rimuove i poligoni destinati al vuoto

            Return ponte
        End Function

    End Class

End Namespace
