' Builds a two-dimensional finite-element model of a pitched roof junction from one roof
' construction, and assigns heat-flow directions to the boundary conditions of an existing model.
' Crea_CompluvioDispluvio mirrors the roof's layer stack about a vertical axis through the origin
' and tilts each half by the given angle. It then adds measurement segments, exterior and interior
' temperature boundaries, mesh size and grid, and finally passes the model to CentraPonte,
' NominaStrati and ColoraStrati. SistemaDirezioneFlussiCC classifies each boundary condition as
' horizontal, ascending or descending from its orientation and from whether material lies just
' above it, then renames it to match.
Imports System.Math
Imports WW.Math
Imports WW.Math.Geometry

Imports TERMOLOG.Archivi.Elementi

Namespace PontiTermici

    Partial Public Class PonteTermicoFEMHelper


#Region "Creazione Automatica Geometria"

#Region "Compluvio-Displuvio"
        ''' <summary>
        ''' Angolo is in degrees and sets the slope of both halves; its sign only picks the model's
        ''' name. The top surface meets the axis at (0,0), and coordinates are Spessore values
        ''' divided by mille.
        ''' </summary>
        Public Shared Function Crea_CompluvioDispluvio(copertura As TERMOLOG.Archivi.Elementi.Opaca, Angolo As Double, Tint As Double, Test As Double) As PonteTermicoFEM
            Dim ponte As New PonteTermicoFEM

            ' Called before any layer is read, so the loops below see the layer list as
            ' PulisciStruttura leaves it.
            PulisciStruttura(copertura, False)

            Dim distanzaFlusso As Double
            Dim spessoreMenoPiccolo, spessoreMaggiore As Double

            Dim spessoremm As Double
            ' Starting at MaxValue lets any qualifying layer replace it, and starting
            ' spessoreMaggiore at 0 lets any layer raise it.
            spessoreMenoPiccolo = Double.MaxValue
            spessoreMaggiore = 0
            spessoremm = copertura.Spessore / mille

            Dim coseno, seno As Double
            ' Near 90° coseno approaches zero, and the vertical offsets spessore / coseno used
            ' below grow without bound.
            coseno = Cos(PI * Angolo / 180.0)
            seno = Sin(PI * Angolo / 180.0)

            ' distanzaFlusso is still zero here, so this always sets it to three roof thicknesses
            ' before the slope term is added. For example, spessoremm 0.3 at 30° gives 0.9 + 0.15
            ' = 1.05.
            If distanzaFlusso = 0 Then
                distanzaFlusso = 3 * spessoremm
            End If
            distanzaFlusso += spessoremm * seno

            ' Distances under 1 are raised to 1. Larger ones become a whole multiple of
            ' RsiAscendente: CInt rounds 0.5 plus the ratio, and CInt rounds halves to even.
            If (distanzaFlusso < 1.0) Then
                distanzaFlusso = 1
            Else
                distanzaFlusso = RsiAscendente * CInt(0.5 + distanzaFlusso / RsiAscendente)
            End If

            'origine
            Dim Xorg, Yorg As Object
            Dim Xorgp, Yorgp As Double
            Dim poligono As PonteTermicoFEM_Poligono
            Dim spessore As Double

            ' The left half's top surface ends here, distanzaFlusso along the slope from the axis.
            Xorg = -distanzaFlusso * coseno
            Yorg = -distanzaFlusso * seno

            'copertura
            For s As Integer = copertura.Materiali.Count - 1 To 0 Step -1
                ' Layers are read from last to first, so the last material forms the exterior top
                ' and each later one sits below it. NONDEFINITO layers get no polygon and add no
                ' thickness.
                If copertura.Materiali(s).Tipo = Elementi.E_TIPO_ISOLANTE.NONDEFINITO Then
                    Continue For
                End If

                poligono = New PonteTermicoFEM_Poligono
                spessore = copertura.Materiali(s).Spessore / mille
                ' A and B lie on the axis, with B lower by the vertical thickness spessore /
                ' coseno; for example, 0.1 at 30° gives 0.1155. C and D sit at the outer end, with
                ' C offset perpendicular to the slope by spessore.
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorgp, Yorgp, "A"))
                Yorgp -= spessore / coseno
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorgp, Yorgp, "B"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorg + spessore * seno, Yorg - spessore * coseno, "C"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "D"))

                ' The outer cursor moves down by the layer's perpendicular thickness, matching the
                ' axis cursor, so the next layer starts at the bottom of this one.
                Xorg += spessore * seno
                Yorg -= spessore * coseno

                poligono.Nome = copertura.Nome
                ' Each polygon gets its material from Clone rather than the roof's own object.
                poligono.Materiale = copertura.Materiali(s).Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ponte.Poligoni.Add(poligono)
                ' Only layers thicker than 1 cm update the smallest thickness. Without
                ' one, spessoreMenoPiccolo stays at MaxValue, which the fallback after the boundary
                ' conditions catches.
                If spessore > 0.01 Then
                    spessoreMenoPiccolo = Min(spessoreMenoPiccolo, spessore)
                End If
                spessoreMaggiore = Max(spessoreMaggiore, spessore)
            Next

            'secondo poligono di copertura sopratutto per tetti a padiglione
            Yorgp = 0
            ' Resetting the axis cursor makes the right half start again at (0,0). Xorgp is never
            ' changed, so A and B stay on the axis in both loops.
            Xorgp = 0

            ' The right half mirrors the left in x: its outer end is at +distanzaFlusso × coseno,
            ' and C steps inward by -spessore × seno.
            Xorg = distanzaFlusso * coseno
            Yorg = -distanzaFlusso * seno

            'copertura
            For s As Integer = copertura.Materiali.Count - 1 To 0 Step -1
                If copertura.Materiali(s).Tipo = Elementi.E_TIPO_ISOLANTE.NONDEFINITO Then
                    Continue For
                End If

                poligono = New PonteTermicoFEM_Poligono
                spessore = copertura.Materiali(s).Spessore / mille
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorgp, Yorgp, "A"))
                Yorgp -= spessore / coseno
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorgp, Yorgp, "B"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorg - spessore * seno, Yorg - spessore * coseno, "C"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "D"))

                Xorg -= spessore * seno
                Yorg -= spessore * coseno

                poligono.Nome = copertura.Nome
                poligono.Materiale = copertura.Materiali(s).Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ponte.Poligoni.Add(poligono)
                ' Right-half layers feed the same smallest and largest thickness as the left, so
                ' the mesh size below reflects both halves.
                If spessore > 0.01 Then
                    spessoreMenoPiccolo = Min(spessoreMenoPiccolo, spessore)
                End If
                spessoreMaggiore = Max(spessoreMaggiore, spessore)
            Next

            'SEGMENTI DI MISURA
            Xorg = -distanzaFlusso * coseno
            ' The exterior measuring lines run along the top surface from the axis to each outer
            ' end. Their measurement points are cloned into A1/B1 and A2/B2, so each interior line
            ' below is measured at the same points as the exterior line above it.
            Yorg = -distanzaFlusso * seno
            Dim segmento As PonteTermicoFEM_SegmentoDiMisura
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO

            Dim A1, B1, A2, B2 As PonteTermicoFEM_Punto
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "B"))
            segmento.CreaPuntiMisuraU(0.9 * distanzaFlusso, spessoremm, spessoremm * 0.2)

            A1 = segmento.PuntoA.Clone
            B1 = segmento.PuntoB.Clone

            ponte.SegmentiDiMisura.Add(segmento)

            Xorg = distanzaFlusso * coseno
            Yorg = -distanzaFlusso * seno
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO

            ' The right exterior line lists B before A, the reverse point order of the left one.
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "B"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
            segmento.CreaPuntiMisuraU(RsiAscendente * distanzaFlusso, spessoremm, spessoremm * 0.2)

            A2 = segmento.PuntoA.Clone
            B2 = segmento.PuntoB.Clone

            ponte.SegmentiDiMisura.Add(segmento)

            ' The interior lines run from the bottom of the stack on the axis to the inner outer
            ' corner. Both ends use the roof's total Spessore, not the sum of the drawn layers.
            Xorg = -distanzaFlusso * coseno + spessoremm * seno
            Yorg = -distanzaFlusso * seno - spessoremm * coseno
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO

            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spessoremm / coseno, "A"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "B"))
            segmento.PuntoA = A1
            segmento.PuntoB = B1

            ponte.SegmentiDiMisura.Add(segmento)

            ' Yorg is not recomputed: the value from the left interior corner is also the right
            ' one's y by symmetry.
            Xorg = distanzaFlusso * coseno - spessoremm * seno
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO

            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spessoremm / coseno, "A"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Xorg, Yorg, "B"))
            segmento.PuntoA = A2
            segmento.PuntoB = B2

            ponte.SegmentiDiMisura.Add(segmento)

            'CONDIZIONI AL CONTORNO
            Dim cc As PonteTermicoFEM_CondizioneAlContorno

            'sinistra
            Xorg = -distanzaFlusso * coseno
            ' The exterior boundaries lie on the two top faces, from the axis to the outer ends,
            ' at Test with surface resistance 0.04.
            Yorg = -distanzaFlusso * seno
            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.Temperatura = Test
            cc.RSuperficiale = 0.04 'RsiExt
            cc.NomeCondizione = _nomeFlussoVTestAsc
            cc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cc.Posizione = E_POSIZIONE.Esterno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(Xorg, Yorg)

            ponte.CondizioniAlContorno.Add(cc)

            'destra
            Xorg = distanzaFlusso * coseno

            ' Yorg still holds -distanzaFlusso × seno, so only x is mirrored for the right
            ' exterior boundary.
            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.Temperatura = Test
            cc.RSuperficiale = 0.04 'RsiExt
            cc.NomeCondizione = _nomeFlussoVTestAsc
            cc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cc.Posizione = E_POSIZIONE.Esterno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(Xorg, Yorg)

            ponte.CondizioniAlContorno.Add(cc)

            'interno

            Xorg = -distanzaFlusso * coseno + spessoremm * seno
            ' The interior boundaries lie on the two bottom faces, using the same points as the
            ' interior measuring lines, at Tint with RsiAscendente.
            Yorg = -distanzaFlusso * seno - spessoremm * coseno
            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.Temperatura = Tint
            cc.RSuperficiale = RsiAscendente
            cc.NomeCondizione = "Temperatura interna: direzione ascendente del flusso"
            cc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cc.Posizione = E_POSIZIONE.Interno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, -spessoremm / coseno)
            cc.PuntoB = New PonteTermicoFEM_Punto(Xorg, Yorg)

            ponte.CondizioniAlContorno.Add(cc)

            'interno, destra
            Xorg = distanzaFlusso * coseno - spessoremm * seno
            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.Temperatura = Tint
            cc.RSuperficiale = RsiAscendente
            cc.NomeCondizione = "Temperatura interna: direzione ascendente del flusso"
            cc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cc.Posizione = E_POSIZIONE.Interno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, -spessoremm / coseno)
            cc.PuntoB = New PonteTermicoFEM_Punto(Xorg, Yorg)

            ponte.CondizioniAlContorno.Add(cc)

            ' With no layer over 1 cm, the smallest size falls back to
            ' roof thickness / 20. For example 0.3 m gives 0.015 m, and then AreaMaxMesh = 0.015²
            ' × 10 = 0.00225. If the smallest size equals the thickest layer, it is cut by ten.
            If spessoreMenoPiccolo = Double.MaxValue Then
                spessoreMenoPiccolo = spessoremm / ventiMetri
            End If
            If spessoreMenoPiccolo = spessoreMaggiore Then
                spessoreMenoPiccolo = spessoreMenoPiccolo / 10.0
            End If

            ponte.AreaMaxMesh = spessoreMenoPiccolo ^ 2 * 10.0
            ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi
            ' A positive Angolo is named Compluvio; zero or negative is named Displuvio.
            ponte.Nome = If(Angolo > 0, "Compluvio", "Displuvio")
            ponte.IdStrutturaPrincipale = copertura.Id
            ponte.DirezionePeso = E_DIREZIONE_PESO.Y
            ponte.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong()
            ponte.DataModifica = Now
            ' The grid is a square with sides of three distanzaFlusso, for example 3 when
            ' distanzaFlusso is 1, drawn in centimetres.
            ponte.Griglia.L = 2 * distanzaFlusso * 1.5
            ponte.Griglia.H = ponte.Griglia.L
            ponte.Griglia.Dx = 25
            ponte.Griglia.DxPrimario = 100
            ponte.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri
            ' Called only after every polygon, segment and boundary has been added around the
            ' origin.
            CentraPonte(ponte)

            NominaStrati(ponte, True)
            ColoraStrati(ponte)

            Return ponte
        End Function
#End Region
#End Region


        Public Shared Sub SistemaDirezioneFlussiCC(ByRef ponte As PonteTermicoFEM, Optional ancheRs As Boolean = False)
            ' With On Error Resume Next, a statement that fails is skipped and the loops carry on,
            ' so one faulty condition does not stop the rest from being set.
            On Error Resume Next

            ' When DirezionePeso is Z, no geometry is tested: every condition becomes horizontal
            ' and is named by its position. Surface resistance changes only when ancheRs is set.
            If ponte.DirezionePeso = E_DIREZIONE_PESO.Z Then
                For Each cc As PonteTermicoFEM_CondizioneAlContorno In ponte.CondizioniAlContorno
                    cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
                    Select Case cc.Posizione
                        Case E_POSIZIONE.Esterno
                            cc.NomeCondizione = _nomeFlussoHTest
                            If ancheRs Then cc.RSuperficiale = 0.04
                        Case E_POSIZIONE.Interno
                            cc.NomeCondizione = _nomeFlussoHTint
                            If ancheRs Then cc.RSuperficiale = RsiOrizzontale
                        Case E_POSIZIONE.Znr
                            cc.NomeCondizione = _nomeFlussoHTZnr
                            If ancheRs Then cc.RSuperficiale = RsiOrizzontale
                    End Select
                Next
                Return
            End If

            Dim poligoni As New List(Of Polygon2D)

            For Each pol As PonteTermicoFEM_Poligono In ponte.Poligoni
                ' The polygons are converted once, before the loop, and reused for every
                ' condition's inside test.
                poligoni.Add(pol.getPoligono(False, False, 4))
            Next

            Dim bOrizzontale As Boolean
            For Each cc As PonteTermicoFEM_CondizioneAlContorno In ponte.CondizioniAlContorno
                ' Conditions reported as vertical get horizontal flow straight away. bOrizzontale
                ' is assigned in both branches on every pass, so no value carries over between
                ' conditions.
                If cc.isVerticale Then
                    cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
                    Select Case cc.Posizione
                        Case E_POSIZIONE.Esterno
                            cc.NomeCondizione = _nomeFlussoHTest
                            If ancheRs Then cc.RSuperficiale = 0.04
                        Case E_POSIZIONE.Interno
                            cc.NomeCondizione = _nomeFlussoHTint
                            If ancheRs Then cc.RSuperficiale = RsiOrizzontale
                        Case E_POSIZIONE.Znr
                            cc.NomeCondizione = _nomeFlussoHTZnr
                            If ancheRs Then cc.RSuperficiale = RsiOrizzontale
                    End Select
                    bOrizzontale = False
                Else
                    bOrizzontale = True
                End If

                If bOrizzontale Then
                    ' The test point lies 0.001 above the midpoint. If it falls inside any
                    ' polygon, material lies above the surface and the flow is ascending; an
                    ' interior roof face, whose point lands in the bottom layer, is one example.
                    Dim testPoint As New WW.Math.Point2D((cc.PuntoA.x + cc.PuntoB.x) / 2, (cc.PuntoA.y + cc.PuntoB.y) / 2)
                    testPoint.Y += 0.001
                    For Each pl As Polygon2D In poligoni
                        If pl.IsInside(testPoint) Then
                            bOrizzontale = False
                            cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
                            Select Case cc.Posizione
                                Case E_POSIZIONE.Esterno
                                    If ancheRs Then cc.RSuperficiale = 0.04
                                    'la direzione esterna si modifica solo nel nome perchè tanto non si usa
                                Case E_POSIZIONE.Interno
                                    If ancheRs Then cc.RSuperficiale = RsiAscendente
                                Case E_POSIZIONE.Znr
                                    If ancheRs Then cc.RSuperficiale = RsiAscendente
                            End Select
                            Exit For
                        End If
                    Next
                    ' With no material above: exterior conditions become ascending, while interior
                    ' and Znr conditions become descending, as a face with material only below
                    ' would.
                    If bOrizzontale Then
                        If cc.Posizione = E_POSIZIONE.Esterno Then
                            cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
                        Else
                            cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
                        End If
                    End If
                    ' The final names, and surface resistances when ancheRs is set, follow
                    ' position and direction. Exterior conditions keep 0.04 either way. Any other
                    ' position is forced to ascending with the terrain name and its resistance
                    ' left untouched.
                    Select Case cc.Posizione
                        Case E_POSIZIONE.Esterno
                            If cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE Then
                                If ancheRs Then cc.RSuperficiale = 0.04
                                cc.NomeCondizione = _nomeFlussoVTestAsc
                            Else
                                If ancheRs Then cc.RSuperficiale = 0.04
                                cc.NomeCondizione = _nomeFlussoVTestDisc
                            End If
                        Case E_POSIZIONE.Interno
                            If cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE Then
                                If ancheRs Then cc.RSuperficiale = RsiAscendente
                                cc.NomeCondizione = "Temperatura interna: direzione ascendente del flusso"
                            Else
                                cc.NomeCondizione = "Temperatura interna: direzione discendente del flusso"
                                If ancheRs Then cc.RSuperficiale = RsiDiscendente
                            End If
                        Case E_POSIZIONE.Znr
                            If cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE Then
                                If ancheRs Then cc.RSuperficiale = RsiAscendente
                                cc.NomeCondizione = "Temperatura interna: direzione ascendente del flusso"
                            Else
                                If ancheRs Then cc.RSuperficiale = RsiDiscendente
                                cc.NomeCondizione = "Temperatura interna: direzione discendente del flusso"
                            End If
                        Case Else
                            cc.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
                            cc.NomeCondizione = _nomeFlussoVTerrenoAsc
                    End Select

                End If

            Next

        End Sub

    End Class

End Namespace
