' Builds a finite-element thermal-bridge model where a vertical wall meets a sloped roof, and
' provides three geometry helpers for it. The main function draws the wall layers below y=0 and a
' matching column above it up to the roof underside, merges each pair, then adds the tilted roof
' layers, resolves overlaps, optionally inserts a beam and snaps vertices that are closer than 1
' mm. Measurement segments and boundary conditions are then placed from eight helper points
' recorded along the way. The code relies on index order in pt.Poligoni, listaPuntiMisura and
' pt.SegmentiDiMisura, so reordering any Add or Insert shifts the meaning of later indices.
Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.Elementi

Namespace PontiTermici
    Partial Public Class PonteTermicoFEMHelper




        ''' <summary>
        ''' Returns a complete model for the given wall and roof: Angolo is the roof slope in
        ''' degrees, lSporto is the horizontal overhang, Tint and Test are the inside and outside
        ''' temperatures, and a beam is drawn only when lTrave, hTrave and matTrave are all set.
        ''' </summary>
        Public Shared Function Crea_PareteConCopertura(ByVal L As Double,
                                                       Linterna As Double,
                                                       ByVal parete As Opaca, ByVal copertura As Opaca,
                                                       ByVal Angolo As Double,
                                                       ByVal lSporto As Double,
                                                       ByVal matTrave As Materiale,
                                                       ByVal lTrave As Double,
                                                       ByVal hTrave As Double,
                                                       ByVal LCompenetrazione As Double,
                                                       ByVal Tint As Double,
                                                       ByVal Test As Double
                                                       ) As PonteTermicoFEM
            ' Any statement that fails is skipped and execution goes on, so bad input gives a
            ' partly built model instead of an exception.
            On Error Resume Next


            ' Both structures go through PulisciStruttura before any layer or thickness is read,
            ' so every loop below sees the result.
            Call PulisciStruttura(parete, False)
            Call PulisciStruttura(copertura, False)


            Dim angoloinverso As Boolean
            angoloinverso = False
            ' The sign only selects mirroring at the end; the geometry is always built with the
            ' absolute angle, so -30 and 30 give mirror images of the same model.
            If Angolo < 0 Then angoloinverso = True
            Angolo = Math.Abs(Angolo)


            Dim pt As New PonteTermicoFEM
            Dim s, spessoreparete, TroppoPiccolo, TroppoGrande As Double
            Dim poli As PonteTermicoFEM_Poligono
            Dim XB, YB, lsporto1, spessorecopertura, Larghezza_supporto_copertura As Double
            Dim L0, L1, L2, L3, s1, s2 As Double
            Dim listaPuntiMisura As New List(Of PonteTermicoFEM_Punto)

            'imposto a zero il valore di compenetrazione
            Dim valoreCompenetrazione As Double
            ' With a beam, the penetration length moves into valoreCompenetrazione and is zeroed
            ' here, so it no longer widens the roof support and instead lowers the beam's top.
            If lTrave > 0 AndAlso hTrave > 0 AndAlso matTrave IsNot Nothing Then
                valoreCompenetrazione = LCompenetrazione
                LCompenetrazione = 0
            End If

            'dimensionamento
            S1 = Math.Cos(Math.PI * Angolo / 180)
            ' S1 is the cosine and S2 the sine; S2 / S1 is the slope used throughout, e.g. at 30°
            ' S1≈0.866, S2=0.5, so each metre horizontally rises about 0.577 m.
            S2 = Math.Sin(Math.PI * Angolo / 180)

            'preparo le variabili
            TroppoGrande = 0
            ' MaxValue is a marker: if no layer is thicker than 1 cm it survives to the mesh step,
            ' which then uses a fallback size.
            TroppoPiccolo = Double.MaxValue
            Larghezza_supporto_copertura = 0

            'valori
            spessoreparete = parete.Spessore / mille
            spessorecopertura = copertura.Spessore / mille
            ' Horizontal extent of overhang plus wall, turned into a length along the slope, plus
            ' three roof thicknesses; e.g. overhang 0.5, wall 0.3, 30°, roof 0.25 gives
            ' 0.8/0.866+0.75≈1.674.
            lsporto1 = (lSporto + spessoreparete) / S1 + 3 * spessorecopertura

            ' A zero height defaults to three thicknesses, but the next lines raise both heights
            ' to at least 1, so a 0.3 wall gives 0.9 and then 1.
            If L = 0 Then L = 3 * spessoreparete
            If Linterna = 0 Then Linterna = 3 * spessorecopertura
            If L < 1 Then L = 1
            If Linterna < 1 Then Linterna = 1
            ' Keeps at least 1 of roof beyond the wall's outer face; in the example above
            ' 1.674-0.3-0.5=0.874, so lsporto1 becomes 1.8.
            If lsporto1 - spessoreparete - lSporto < 1 Then lsporto1 = 1 + spessoreparete + lSporto


            XB = 0 : YB = 0


            'disegno a sinistra la parete verticale
            For i As Integer = parete.Materiali.Count - 1 To 0 Step -1
                ' Layers run last to first and air gaps get no polygon; each layer becomes a
                ' rectangle of width s hanging L below y=0, laid out rightwards from x=0.
                If parete.Materiali(i).Tipo = Materiale.E_TIPO_MATERIALE.INTERCAPEDINE Then Continue For
                poli = New PonteTermicoFEM_Poligono
                s = parete.Materiali(i).Spessore / mille
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "A"))
                XB += s
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "B"))
                YB -= L
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "C"))
                XB -= s
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "D"))
                ' Undoing the trip around the rectangle leaves XB advanced by s and YB back at 0,
                ' ready for the next layer.
                XB += s
                YB += L
                poli.Nome = parete.Nome
                poli.Materiale = parete.Materiali(i).Clone
                poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(poli)

                ' Only layers thicker than 1 cm can lower TroppoPiccolo.
                If s > 0.01 Then TroppoPiccolo = Math.Min(TroppoPiccolo, s)
                TroppoGrande = Math.Max(TroppoGrande, s)
            Next
            ' Number of lower wall rectangles; the upper pieces that follow are paired with them
            ' by this offset.
            Dim ultimoPoligonoParete As Integer = pt.Poligoni.Count

            'aggiusta copertura
            XB = 0 : YB = 0
            ' Support width is the thickness of the layer GetIntonaco returns for True on the
            ' roof, divided by the cosine, plus the penetration, which is zero when a beam is
            ' drawn.
            Larghezza_supporto_copertura = GetIntonaco(copertura, True).Spessore / S1 / mille
            Larghezza_supporto_copertura += LCompenetrazione
            ' L3 takes the value of RsiAscendente and is the height of the roof underside at x=0;
            ' the roof and the beam are both placed from it.
            L3 = RsiAscendente
            For i As Integer = parete.Materiali.Count - 1 To 0 Step -1
                If parete.Materiali(i).Tipo = Materiale.E_TIPO_MATERIALE.INTERCAPEDINE Then Continue For
                poli = New PonteTermicoFEM_Poligono
                s = parete.Materiali(i).Spessore / mille
                ' L1 is raised before use, so it is this layer's right edge, while L0 is raised
                ' after use and is its left edge; both start at zero.
                L1 += s
                'giù dalla parete
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "A"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB + s, YB, "A"))
                ' The top edge follows the slope: e.g. with slope 0.577, a first layer 0.02 thick
                ' and support 0.01, the right corner is at L3+0.0115+0.01 and the left at L3+0.01.
                L2 = L3 + L1 * S2 / S1 + Larghezza_supporto_copertura
                'parte in alto perpendicolare
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB + s, YB + L2, "A"))
                'parte bassa perpendicolare
                L2 = L3 + L0 * S2 / S1 + Larghezza_supporto_copertura
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB + L2, "A"))

                poli.Nome = parete.Nome
                poli.Materiale = parete.Materiali(i).Clone
                poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(poli)

                'sposto in alto
                L0 += s
                'e a destra
                XB += s
            Next

            'salvo helper
            Dim xmin As Double
            Dim ymin As Double
            Dim xmax As Double
            Dim ymax As Double
            ' Box of wall and upper column; lowering ymax by the support width puts it on the roof
            ' underside at the inner face.
            pt.getBoundingBox(xmin, xmax, ymin, ymax)
            ymax -= Larghezza_supporto_copertura
            ' Helpers 0-3 are the outer-top, outer-bottom, inner-bottom and inner-top wall
            ' corners; point 0 is lowered along the slope across the wall thickness to the
            ' underside at the outer face.
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmin, ymax - (spessoreparete * S2 / S1)))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmin, ymin))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmax, ymin))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmax, ymax))

            'unisco le righe (non le colonnme)
            Dim tmp As Integer = ultimoPoligonoParete
            ' Upper piece ultimoPoligonoParete+j is the same layer as lower rectangle j, since
            ' both loops walk the same order and skip the same gaps; the union goes into the lower
            ' one.
            For j As Integer = 0 To ultimoPoligonoParete - 1
                Call UnisciPoligoni(pt, j, tmp)
                tmp += 1
            Next
            ' The end bound is read once, so this removes exactly as many items at the same index
            ' as there were upper pieces, leaving only the merged wall.
            For j As Integer = ultimoPoligonoParete To pt.Poligoni.Count - 1
                pt.Poligoni.RemoveAt(ultimoPoligonoParete)
            Next
            ultimoPoligonoParete = pt.Poligoni.Count

            'disegno poi la copertura
            YB = L3 - lSporto * S2 / S1
            ' The first roof layer's underside lies on the line through (0, L3) with the roof
            ' slope, starting at the eave at x=-lSporto.
            XB = -lSporto
            ' Roof layers stack from index 0 upward; each is a parallelogram of horizontal length
            ' lsporto1, and the next one starts shifted by (-s*S2, s*S1), one thickness along the
            ' roof normal.
            For i As Integer = 0 To copertura.Materiali.Count - 1
                If copertura.Materiali(i).Tipo = Materiale.E_TIPO_MATERIALE.INTERCAPEDINE Then Continue For
                poli = New PonteTermicoFEM_Poligono
                s = copertura.Materiali(i).Spessore / mille
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB, YB, "A"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB + lsporto1, YB + lsporto1 * S2 / S1, "B"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB + lsporto1 - s * S2, YB + lsporto1 * S2 / S1 + s * S1, "C"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(XB - s * S2, YB + s * S1, "C"))
                XB = XB - s * S2
                YB = YB + s * S1
                poli.Nome = copertura.Nome
                poli.Materiale = copertura.Materiali(i).Clone
                poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(poli)

                If s > 0.01 Then TroppoPiccolo = Math.Min(TroppoPiccolo, s)
                TroppoGrande = Math.Max(TroppoGrande, s)
            Next

            'salvo helper
            Call pt.getBoundingBox(xmin, xmax, ymin, ymax, ultimoPoligonoParete, pt.Poligoni.Count - 1)
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmax, ymax - (spessorecopertura * S1)))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmax - (spessorecopertura * S2), ymax))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmin, ymin + (spessorecopertura * S1)))
            listaPuntiMisura.Add(New PonteTermicoFEM_Punto(xmin + (spessorecopertura * S2), ymin))

            'verifico poligoni sovraimposti e risolvo
            Dim elencoPoligoniSovrapposti As List(Of String)
            ' Only wall polygons are checked; each overlapping GUID is matched back to its current
            ' index before the pair is resolved.
            For i As Integer = 0 To ultimoPoligonoParete - 1
                elencoPoligoniSovrapposti = PoligoniSovrapposti(pt, i)
                For j As Integer = 0 To elencoPoligoniSovrapposti.Count - 1
                    For z As Integer = 0 To pt.Poligoni.Count - 1
                        If elencoPoligoniSovrapposti(j) = pt.Poligoni(z).GUID Then
                            Call RisolviSovrapposizioneDuePoligoni(pt, i, z)
                            Exit For
                        End If
                    Next
                Next
            Next

            'calcolo help e sovrapposizione
            If lTrave > 0 AndAlso hTrave > 0 AndAlso matTrave IsNot Nothing Then
                'recupero intonaci
                Dim intonacoParete1 As Double = GetIntonaco(parete, True).Spessore / 1000

                ' Thicknesses of the GetIntonaco layers selected by False; the roof one is
                ' increased by the penetration kept aside earlier.
                Dim intonacoParete2 As Double = GetIntonaco(parete, False).Spessore / 1000
                Dim intonacoCopertura2 As Double = (GetIntonaco(copertura, False).Spessore / 1000) + valoreCompenetrazione

                'Calcolo la trave
                Dim trave As New PonteTermicoFEM_Poligono
                trave.Materiale = matTrave.Clone
                trave.Nome = "Trave"

                'dislivello della trave lungo la copertura
                Dim dislivelloTrave As Double = lTrave * S2 / S1

                'quota di partenza della trave sotto la copertura
                YB = L3 + ((spessorecopertura - intonacoCopertura2) / S1) + (intonacoParete2 * S2 / S1)
                trave.Punti.Add(New PonteTermicoFEM_Punto(intonacoParete2, YB))
                trave.Punti.Add(New PonteTermicoFEM_Punto(lTrave + intonacoParete2, YB + dislivelloTrave))
                trave.Punti.Add(New PonteTermicoFEM_Punto(lTrave + intonacoParete2, YB + dislivelloTrave - hTrave))
                trave.Punti.Add(New PonteTermicoFEM_Punto(intonacoParete2, YB + dislivelloTrave - hTrave))

                'inserisco la trave come primo poligono
                pt.Poligoni.Insert(0, trave)
                elencoPoligoniSovrapposti = PoligoniSovrapposti(pt, 0)
                For j As Integer = 0 To elencoPoligoniSovrapposti.Count - 1
                    For z As Integer = 0 To pt.Poligoni.Count - 1
                        If elencoPoligoniSovrapposti(j) = pt.Poligoni(z).GUID Then
                            Call RisolviSovrapposizioneDuePoligoni(pt, 0, z)
                            Exit For
                        End If
                    Next
                Next

            End If

            'rendo congruenti ovunque punti: se due punti distano meno di 1 mm allora li unisco
            Dim listaCorrezzioni As New List(Of String)
            Dim DeltaX, DeltaY As Double
            ' Every vertex j of polygon i is compared with the vertices of every other polygon z;
            ' any within 1 mm in both x and y is moved onto vertex j, and the z-i-j key records
            ' which triples were done.
            For i As Integer = 0 To pt.Poligoni.Count - 1
                For j As Integer = 0 To pt.Poligoni(i).Punti.Count - 1
                    For z As Integer = 0 To pt.Poligoni.Count - 1
                        If z = i Then Continue For
                        Dim nome As String = z.ToString("000") & "-" & i.ToString("000") & "-" & j.ToString("000")
                        If listaCorrezzioni.Contains(nome) Then Continue For
                        listaCorrezzioni.Add(nome)

                        For t As Integer = 0 To pt.Poligoni(z).Punti.Count - 1
                            DeltaX = Math.Abs(pt.Poligoni(i).Punti(j).x - pt.Poligoni(z).Punti(t).x)
                            DeltaY = Math.Abs(pt.Poligoni(i).Punti(j).y - pt.Poligoni(z).Punti(t).y)
                            If DeltaX < 0.001 And DeltaY < 0.001 Then
                                'unisco
                                pt.Poligoni(z).Punti(t).x = pt.Poligoni(i).Punti(j).x
                                pt.Poligoni(z).Punti(t).y = pt.Poligoni(i).Punti(j).y
                            End If
                        Next
                    Next
                Next
            Next


            'segmenti di misura
            Dim sdm As PonteTermicoFEM_SegmentoDiMisura

            ' Segments are added in the order D, A, C, B; A reads its label ends from index 0 (D)
            ' and B from index 2 (C), so that order must be kept.
            sdm = New PonteTermicoFEM_SegmentoDiMisura
            sdm.Nome = "D"
            sdm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(2).Clone)
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(3).Clone)
            sdm.PuntoA = listaPuntiMisura(1).Clone
            ' Label ends of D are helpers 1 and 2 pushed 0.2 outwards and raised by RsiAscendente.
            sdm.PuntoA.x -= 0.2
            sdm.PuntoA.y += RsiAscendente
            sdm.PuntoB = listaPuntiMisura(2).Clone
            sdm.PuntoB.x += 0.2
            sdm.PuntoB.y += RsiAscendente
            pt.SegmentiDiMisura.Add(sdm)

            sdm = New PonteTermicoFEM_SegmentoDiMisura
            sdm.Nome = "A"
            sdm.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(0).Clone)
            ' Raising helper 0 by the roof thickness over the cosine extends the outer wall
            ' segment up to the roof's top surface line.
            sdm.LineaDiCalcolo.Punti(0).y += copertura.Spessore / mille / S1
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(1).Clone)
            sdm.PuntoA = pt.SegmentiDiMisura(0).PuntoA.Clone
            sdm.PuntoB = pt.SegmentiDiMisura(0).PuntoB.Clone
            pt.SegmentiDiMisura.Add(sdm)

            sdm = New PonteTermicoFEM_SegmentoDiMisura
            sdm.Nome = "C"
            sdm.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            sdm.Secondario = True
            ' Outer roof segment runs from the upper-end top corner back to the raised outer wall
            ' point.
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(5).Clone)
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(0).Clone)
            sdm.LineaDiCalcolo.Punti(1).y += copertura.Spessore / mille / S1
            sdm.PuntoA = listaPuntiMisura(4).Clone
            sdm.PuntoA.x -= RsiAscendente * S1
            sdm.PuntoA.y -= RsiAscendente * S2
            sdm.PuntoA.x -= -1 * 0.1 * S2
            sdm.PuntoA.y -= -1 * 0.1 * -S1
            sdm.PuntoB = listaPuntiMisura(5).Clone
            sdm.PuntoB.x -= RsiAscendente * S1
            sdm.PuntoB.y -= RsiAscendente * S2
            sdm.PuntoB.x -= RsiAscendente * S2
            sdm.PuntoB.y -= RsiAscendente * -S1

            pt.SegmentiDiMisura.Add(sdm)

            sdm = New PonteTermicoFEM_SegmentoDiMisura
            sdm.Nome = "B"
            sdm.Secondario = True
            sdm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(3).Clone)
            sdm.LineaDiCalcolo.Punti.Add(listaPuntiMisura(4).Clone)
            sdm.PuntoA = pt.SegmentiDiMisura(2).PuntoA.Clone
            sdm.PuntoB = pt.SegmentiDiMisura(2).PuntoB.Clone
            pt.SegmentiDiMisura.Add(sdm)

            'flusso condizioni al contorno
            Dim flusso As PonteTermicoFEM_CondizioneAlContorno
            '-----temp esterna, valori prefissati
            flusso = New PonteTermicoFEM_CondizioneAlContorno
            ' Outside boundaries follow the helper points: roof top 5-6, overhang underside 0-7,
            ' eave end 6-7, and the wall's outer face 0-1 below.
            flusso.Temperatura = Test  '-5
            flusso.RSuperficiale = 0.04
            flusso.NomeCondizione = _nomeFlussoVTestAsc
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Esterno
            flusso.PuntoA = listaPuntiMisura(5).Clone
            flusso.PuntoB = listaPuntiMisura(6).Clone
            pt.CondizioniAlContorno.Add(flusso)

            flusso = New PonteTermicoFEM_CondizioneAlContorno
            flusso.Temperatura = Test  '-5
            flusso.RSuperficiale = 0.04
            flusso.NomeCondizione = _nomeFlussoVTestAsc
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Esterno
            flusso.PuntoA = listaPuntiMisura(0).Clone
            flusso.PuntoB = listaPuntiMisura(7).Clone
            pt.CondizioniAlContorno.Add(flusso)

            flusso = New PonteTermicoFEM_CondizioneAlContorno
            flusso.Temperatura = Test  '-5
            flusso.RSuperficiale = 0.04
            flusso.NomeCondizione = _nomeFlussoVTestAsc
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Esterno
            flusso.PuntoA = listaPuntiMisura(6).Clone
            flusso.PuntoB = listaPuntiMisura(7).Clone
            pt.CondizioniAlContorno.Add(flusso)

            flusso = New PonteTermicoFEM_CondizioneAlContorno
            flusso.Temperatura = Test
            flusso.RSuperficiale = 0.04
            flusso.NomeCondizione = _nomeFlussoHTest
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Esterno
            flusso.PuntoA = listaPuntiMisura(0).Clone
            flusso.PuntoB = listaPuntiMisura(1).Clone
            pt.CondizioniAlContorno.Add(flusso)

            '-----temp interna, valori prefissati
            flusso = New PonteTermicoFEM_CondizioneAlContorno
            flusso.Temperatura = Tint '20
            flusso.RSuperficiale = RsiOrizzontale
            flusso.NomeCondizione = _nomeFlussoHTint
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Interno
            ' Inside boundaries are the wall inner face 2-3 with RsiOrizzontale and the roof
            ' underside 3-4 with RsiAscendente.
            flusso.PuntoA = listaPuntiMisura(2).Clone
            flusso.PuntoB = listaPuntiMisura(3).Clone
            pt.CondizioniAlContorno.Add(flusso)

            flusso = New PonteTermicoFEM_CondizioneAlContorno
            flusso.Temperatura = Tint '20
            flusso.RSuperficiale = RsiAscendente
            flusso.NomeCondizione = "Temperatura interna: direzione ascendente del flusso"
            flusso.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            flusso.Posizione = E_POSIZIONE.Interno
            flusso.PuntoA = listaPuntiMisura(3).Clone
            flusso.PuntoB = listaPuntiMisura(4).Clone
            pt.CondizioniAlContorno.Add(flusso)

            'imposto al mesh
            If TroppoPiccolo = Double.MaxValue Then
                TroppoPiccolo = spessoreparete / ventiMetri
            End If
            If TroppoPiccolo = TroppoGrande Then TroppoPiccolo /= 10
            pt.AreaMaxMesh = (TroppoPiccolo ^ 2) * 10

            'assegno le proprietà generali
            pt.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata
            pt.Nome = "Parete con copertura inclinata"
            pt.IdStrutturaPrincipale = parete.Id
            pt.IdStrutturaSecondaria = copertura.Id
            pt.DirezionePeso = E_DIREZIONE_PESO.Y
            pt.Autore = CStr(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong())
            pt.DataModifica = Now()

            ' Grid side is three times the wall height rounded by CInt, e.g. L=1 gives 3.
            pt.Griglia.L = CInt(2 * L * 1.5)
            pt.Griglia.H = pt.Griglia.L
            pt.Griglia.Dx = 25
            pt.Griglia.DxPrimario = 100
            pt.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

            'aggiungo i punti all'archetipo
            Call AggiungiPunti(pt)
            ' Points are added and the model centred before the mirror, so the mirror axis comes
            ' from the centred box.
            Call CentraPonte(pt)

            'assegno il nome ai poligoni
            Call NominaStrati(pt, True)
            Call ColoraStrati(pt)

            'specchio??
            Dim box = pt.getBoundingBox
            If angoloinverso Then
                ' Negative angles are mirrored across the vertical line through the box centre.
                SpecchiaPonteGenerico(pt, box.Left + (box.Width / 2), box.Top, box.Left + (box.Width / 2), box.Bottom, False)
            End If

            Return pt
        End Function

        ''' <summary>
        ''' Replaces the first polygon's vertices with the first polygon of the union; the second
        ''' polygon is left in the list for the caller to remove, and if the union is empty nothing
        ''' changes.
        ''' </summary>
        Public Shared Function UnisciPoligoni(ByVal ponte As PonteTermicoFEM, ByVal primoPoligono As Integer, ByVal secondoPoligono As Integer) As Boolean
            On Error Resume Next

            Dim vecPoliUnion As List(Of Polygon2D)
            Dim listaVettoriPoliAdd As New List(Of Polygon2D)
            Dim listaVettoriPoliSub As New List(Of Polygon2D)
            listaVettoriPoliAdd.Add(ponte.Poligoni(primoPoligono).getPoligono(False, False, 4))
            listaVettoriPoliSub.Add(ponte.Poligoni(secondoPoligono).getPoligono(False, False, 4))
            vecPoliUnion = Polygon2D.GetUnion(listaVettoriPoliAdd, listaVettoriPoliSub, 0.0000001)
            If vecPoliUnion IsNot Nothing AndAlso vecPoliUnion.Count > 0 Then
                ponte.Poligoni(primoPoligono).Punti.Clear()
                For k As Integer = 0 To vecPoliUnion(0).Count - 1
                    ponte.Poligoni(primoPoligono).Punti.Add(
                    New PonteTermicoFEM_Punto(vecPoliUnion(0)(k).X, vecPoliUnion(0)(k).Y))
                Next
            End If
        End Function

        Public Shared Function PoligoniSovrapposti(ByVal ponte As PonteTermicoFEM, ByVal idpoligonoprimario As Integer) As List(Of String)
            On Error Resume Next
            Dim vecPoliIntersection As List(Of Polygon2D)
            Dim poligonoprimario As Polygon2D
            Dim listaVettoriPoliAdd As New List(Of Polygon2D)
            Dim listaVettoriPoliSub As New List(Of Polygon2D)
            Dim vettoreritorno As New List(Of String)

            Dim bari As Double
            Dim i As Integer

            i = idpoligonoprimario
            ' Only a positive value written into bari enables the test; otherwise the returned
            ' list is empty.
            ponte.Poligoni(i).getbaricentro(bari)

            If bari > 0 Then
                poligonoprimario = ponte.Poligoni(i).getPoligono(False, False, 4)
                listaVettoriPoliAdd.Clear()
                listaVettoriPoliAdd.Add(poligonoprimario)
                ' Every other polygon whose intersection with the primary, at a 1e-7 tolerance, is
                ' not empty adds its GUID.
                For j As Integer = 0 To ponte.Poligoni.Count - 1
                    If i <> j Then
                        Dim poli As Polygon2D = ponte.Poligoni(j).getPoligono(False, False, 4)
                        vecPoliIntersection = Nothing
                        listaVettoriPoliSub.Clear()

                        listaVettoriPoliSub.Add(poli)

                        vecPoliIntersection = Polygon2D.GetIntersection(listaVettoriPoliAdd, listaVettoriPoliSub, 0.0000001)
                        If vecPoliIntersection IsNot Nothing AndAlso vecPoliIntersection.Count > 0 Then
                            vettoreritorno.Add(ponte.Poligoni(j).GUID)
                        End If
                    End If
                Next
            End If
            Return vettoreritorno
        End Function

        ''' <summary>
        ''' Moves x, y onto the first polygon edge found within 1 mm and stops there; the point is
        ''' left unchanged when no edge is that close.
        ''' </summary>
        Public Shared Sub CondizionaPunto(ByVal ponte As PonteTermicoFEM, ByRef x As Double, ByRef y As Double, idaSaltare As Boolean)
            'e' il punto candidato---------------
            'controllo se pto1x pto1y giacciono sul perimetro
            'salta il poligono su cui e' il punto che stiamo mutando
            Dim puntoCandidato As New Point2D(x, y)
            Dim poli As Polygon2D
            For j As Integer = 0 To ponte.Poligoni.Count - 1
                If j = idaSaltare Then Continue For
                'get perimetro dell'archetipo
                poli = ponte.Poligoni(j).getPoligono(False, False, 4)
                'chiudi il perimetro
                poli.Add(poli(0))
                Dim trovato As Boolean = False
                For z As Integer = 0 To poli.Count - 2
                    Dim segmento As New Segment2D(poli(z), poli(z + 1))
                    'tutti i segmenti del perimetro
                    If Math.Abs(segmento.GetDistance(puntoCandidato)) < 0.001 Then
                        ' First takes the closest point on the segment, then the lines below
                        ' rebuild it as the start vertex plus the same distance along the unit
                        ' edge direction.
                        puntoCandidato = segmento.GetClosestPoint(puntoCandidato)
                        x = puntoCandidato.X
                        y = puntoCandidato.Y
                        'azzare il punto sulla retta
                        Dim deltax, deltay As Double
                        deltax = (poli(z + 1).x - poli(z).x)
                        deltay = (poli(z + 1).y - poli(z).y)

                        Dim lunghezza As Double
                        lunghezza = Math.Sqrt(Math.Pow(deltax, 2) + Math.Pow(deltay, 2))
                        deltax = deltax / lunghezza
                        deltay = deltay / lunghezza
                        ' A zero-length edge gives NaN; setting the direction to 0 places the
                        ' point on the edge's start vertex.
                        If Double.IsNaN(deltax) Then deltax = 0
                        If Double.IsNaN(deltay) Then deltay = 0


                        lunghezza = Math.Pow(x - poli(z).x, 2)
                        lunghezza += Math.Pow(y - poli(z).y, 2)
                        lunghezza = Math.Sqrt(lunghezza)

                        Dim pix As Double = poli(z).x + lunghezza * deltax
                        Dim piy As Double = poli(z).y + lunghezza * deltay

                        ' Prints how far the rebuilt point differs from the closest point, for
                        ' inspection only.
                        Debug.Print(CStr(x - pix))
                        Debug.Print(CStr(y - piy))

                        x = pix
                        y = piy
                        trovato = True
                        Exit For
                    End If
                Next
                If trovato Then Exit For
            Next
        End Sub

    End Class


End Namespace
