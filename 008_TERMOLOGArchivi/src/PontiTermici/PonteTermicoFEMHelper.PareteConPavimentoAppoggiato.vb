' Builds a two-dimensional finite-element model of a wall meeting a floor slab laid on the ground,
' and returns it as a PonteTermicoFEM. Crea_PareteConPavimento_Appoggiato picks one of three
' layouts: a ground-facing wall only, an outer wall sitting on the ground, or a ground-facing wall
' topped by an outer wall. It then adds geometry in order: slab, optional notch, walls, then two
' ground blocks. Boundary temperatures, measurement segments and dimension lines follow, and
' UltimiRitocchi sets the grid. The ponte reference is reassigned from every Inserisci_* call, so
' each step builds on the model returned by the step before.
Imports System.Linq
Imports TERMOLOG.Archivi.Punteggi
Imports TERMOLOG.ArchivioPonteterm
Imports TERMOLOG.Strumenti

Namespace PontiTermici


Partial Public Class PonteTermicoFEMHelper



#Region "Nuova Parete rivolta a terra Solaio appoggiato"

    ''' <summary>
    ''' Crea il ponte 'Parete con pavimento su terreno'
    ''' </summary>
    Public Shared Function Crea_PareteConPavimento_Appoggiato(lMensola As Double,
                                                              hterreno As Double,
                                                              pareteVsEsterno As TERMOLOG.Archivi.Elementi.Opaca,
                                                              paretevsTerra As TERMOLOG.Archivi.Elementi.Opaca,
                                                              pavimento As TERMOLOG.Archivi.Elementi.Opaca,
                                                              compenetrazione As Double,
                                                              matTerreno As TERMOLOG.Archivi.Elementi.Materiale,
                                                              Tint As Double, Test As Double, TTerra As Double,
                                                              rsiH As Double, rseH As Double, rsiGiu As Double, rseGiu As Double) As PonteTermicoFEM
        ' Any statement that throws is skipped and execution carries on, so the returned model can
        ' lack elements whose insertion failed.
        On Error Resume Next

        ' The three structures are cleaned before their Spessore values are read below.
        PulisciStruttura(pareteVsEsterno, True)
        PulisciStruttura(paretevsTerra, True)
        PulisciStruttura(pavimento, True)

        ' codMin and codMax start at the extreme Double values so that a later check can tell
        ' whether the insertion calls changed them.
        Dim codMin As Double = Double.MaxValue, _
            codMax As Double = Double.MinValue, _
            dinizio, dH As Double, _
            ponte As New PonteTermicoFEM, _
            X, Y, _
            L, H, Lp, Hp, _
            r, _
            spP As Double

        ' Thicknesses are divided by mille to match the units of the drawing coordinates, which
        ' use fixed extents such as 3 and 20.
        Lp = pareteVsEsterno.Spessore / mille

        Hp = paretevsTerra.Spessore / mille
        ' r is the thicker of the two walls and is used only in the first estimate of the slab
        ' length.
        r = System.Math.Max(Hp, Lp)
        spP = pavimento.Spessore / mille

        'definisco minima H parete vs terreno
        If pareteVsEsterno.Id = 0 Then
            ' No outer wall: the ground wall is at least three thicknesses plus the embedment,
            ' with a floor of 1. For example, Hp=0.3 and compenetrazione=0.1 give H=1.0.
            H = 3 * Hp
            H += compenetrazione

            If H < 1 Then H = 1

            ' The ground level is moved up to the wall top. With H=1.0, spP=0.2 and
            ' compenetrazione=0.1, hterreno becomes 1.1.
            hterreno = H + spP - compenetrazione
        Else
            ' A ground height of zero, or a missing ground wall, means the outer wall stands
            ' directly on the ground.
            If hterreno = 0 OrElse paretevsTerra.Id = 0 Then
                'parete vs esterno poggia su terreno
                H = 3 * Lp
                H += compenetrazione

                If H < 1 Then H = 1

                ' hterreno is forced to 0 here, and every later test on hterreno = 0 depends on
                ' this.
                hterreno = 0

                ' Hp takes the outer wall's thickness, so later positions that use Hp refer to the
                ' outer wall's inner face in this case.
                Hp = Lp
            Else
                ' Both walls are present: H covers the buried part plus at least max(1, 3*Lp)
                ' above it. With hterreno=1, spP=0.2, compenetrazione=0.1 and Lp=0.4, H = 0.8 +
                ' 0.1 + 1.2 = 2.1.
                H = hterreno - spP
                H += compenetrazione

                H += System.Math.Max(1, 3 * Lp)

            End If
        End If

        'definisco minima L solaio
        L = 3 * spP
        ' The initial slab length is 3*spP + lMensola + r.
        L += lMensola
        L += r

        ' The test reduces to 3*spP < 4, and the slab length is then rebuilt from Hp rather than
        ' r. For example, spP=0.3 gives L = 4 + lMensola + Hp.
        If L - r - lMensola < 4 Then
            L = 4 + lMensola + Hp
        End If

        'solaio
        X = -lMensola
        Y = 0

        ' The slab starts at the overhang tip, X = -lMensola, with its top face at Y = 0.
        ponte = Inserisci_Solaio(ponte, pavimento, X, Y, L, 1, 0, codMin, codMax, 0)

        'scasso
        If compenetrazione > 0 Then
            X = -lMensola
            Y = 0

            ' The notch is added only for a positive embedment. It is placed at Y =
            ' -compenetrazione and spans from the overhang tip across the wall thickness, lMensola
            ' + Hp.
            ponte = Inserisci_Scasso(ponte, X, Y - compenetrazione, lMensola + Hp, 1, 0)
        End If


        'parete vs terreno

        X = 0
        ' Walls start at -compenetrazione, so they sink into the slab by the embedment depth.
        Y = -compenetrazione

        ' Xp is set only in the two-wall layout and keeps its default of 0 otherwise. It marks the
        ' outer face of the outer wall for the exterior boundary conditions.
        Dim Xp As Double

        If pareteVsEsterno.Id = 0 Then
            'appoggio pareteVSterreno su terreno
            ponte = Inserisci_Parete(ponte, paretevsTerra, X, Y, H, 0, 1, codMin, codMax, 0)
        Else
            If hterreno = 0 OrElse paretevsTerra.Id = 0 Then
                ' The outer wall gets the full height H from the embedded base.
                ponte = Inserisci_Parete(ponte, pareteVsEsterno, X, Y, H, 0, 1, codMin, codMax, 0)
            Else
                'disegna parete vs terreno
                ponte = Inserisci_Parete(ponte, paretevsTerra, X, Y, hterreno - spP + compenetrazione, 0, 1, codMin, codMax, 0)

                'parete vs esterno

                Y += (hterreno - spP + compenetrazione)
                ' Shifting by Hp - Lp lines up the inner faces of both walls at X = Hp, where the
                ' interior wall condition is applied later.
                X += (Hp - Lp)
                Xp = X
                ' The outer wall takes the rest of H above the buried wall, so the two stacked
                ' walls reach H - compenetrazione together.
                ponte = Inserisci_Parete(ponte, pareteVsEsterno, X, Y, H - (hterreno - spP + compenetrazione), 0, 1, codMin, codMax, 0)
            End If
        End If


        'inserisci poligono terreno
        Dim Ter As New PonteTermicoFEM_Poligono
        ' The ground outline is L-shaped: it rises against the wall face at X = 0 up to hterreno
        ' and runs under the slab to its inner end. It reaches 3 below, and extends to X = -20
        ' outside.
        X = 0
        Y = hterreno
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))

        X = 0
        Y = 0
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))

        X = L - lMensola
        Y = 0
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))

        X = L - lMensola
        Y = -3
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))

        X = -20
        Y = -3
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))


        X = -20
        Y = hterreno
        Ter.Punti.Add(New PonteTermicoFEM_Punto(X, Y))

        'trasla
        Ter.Trasla(0, -spP)


        Dim Xmin As Double, Ymin As Double, Xmax As Double, Ymax As Double, _
            cond As PonteTermicoFEM_CondizioneAlContorno, _
            sgm As PonteTermicoFEM_SegmentoDiMisura, _
            Xq As Double

        ' Only the vertical extent is read here, and Ymin becomes the base of the second ground
        ' block.
        Ter.getBoundingBox(0, 0, Ymin, Ymax)

        Ter.Nome = "Terreno"
        Ter.Trasparente = True
        Ter.Codice = "Terreno"
        Ter.Materiale = matTerreno.Clone

        ' This block is placed with IntroduciElementoSotto, whereas the second block below is
        ' simply appended to Poligoni.
        ponte = IntroduciElementoSotto(ponte, Ter)


        'inserisci rettangolo terreno

        Ter = New PonteTermicoFEM_Poligono("Terreno", CType(matTerreno.Clone, TERMOLOG.Archivi.Elementi.Materiale),
                                 PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        Ter.Codice = Ter.Nome
        Ter.Trasparente = True

        ' A further ground block is added from X = -20 at the bottom of the first block. Its size
        ' is computed from ventiMetri, L - lMensola and 17 - hterreno.
        Ter.AggiungiRettangolo(-20, Ymin, ventiMetri + L - lMensola, -(17 - hterreno))
        ponte.Poligoni.Add(Ter)


        'inserisci condizioni al contorno

        'TEST 'Temperatura esterna: direzione orizzontale del flusso
        If pareteVsEsterno.Id = 0 Then

        Else
            If hterreno = 0 OrElse paretevsTerra.Id = 0 Then
                ' Exterior air runs along the outer face X = 0, from the embedded base up to the
                ' wall top.
                cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)

                cond.PuntoA = New PonteTermicoFEM_Punto(0, -compenetrazione)
                cond.PuntoB = New PonteTermicoFEM_Punto(0, H - compenetrazione)
                ponte.CondizioniAlContorno.Add(cond)

                ' The overhang's top face at -compenetrazione also faces outside when there is an
                ' overhang.
                If lMensola > 0 Then
                    cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
                    cond.PuntoA = New PonteTermicoFEM_Punto(0, -compenetrazione)
                    cond.PuntoB = New PonteTermicoFEM_Punto(-lMensola, -compenetrazione)
                    ponte.CondizioniAlContorno.Add(cond)
                End If

                ' Here hterreno is 0, so this adds the overhang's end face down to -spP whenever
                ' the slab has thickness.
                If spP - hterreno > 0 Then
                    cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
                    cond.PuntoA = New PonteTermicoFEM_Punto(-lMensola, -compenetrazione)
                    cond.PuntoB = New PonteTermicoFEM_Punto(-lMensola, -(spP - hterreno))
                    ponte.CondizioniAlContorno.Add(cond)
                End If

                ' The outside ground surface at Y = hterreno - spP also gets the exterior
                ' temperature Test, despite the label text.
                cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
                cond.PuntoA = New PonteTermicoFEM_Punto(-20, hterreno - spP)
                cond.PuntoB = New PonteTermicoFEM_Punto(-lMensola, hterreno - spP)
                ponte.CondizioniAlContorno.Add(cond)
            Else
                cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
                ' In the two-wall layout, exterior air acts on the outer wall's face at X = Xp,
                ' from ground level up to the top, and on the ground surface out to X = -20.
                cond.PuntoA = New PonteTermicoFEM_Punto(Xp, hterreno - spP)
                cond.PuntoB = New PonteTermicoFEM_Punto(Xp, H - compenetrazione)
                ponte.CondizioniAlContorno.Add(cond)

                cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
                cond.PuntoA = New PonteTermicoFEM_Punto(-20, hterreno - spP)
                cond.PuntoB = New PonteTermicoFEM_Punto(Xp, hterreno - spP)
                ponte.CondizioniAlContorno.Add(cond)
            End If
        End If


        'Temperatura interna: direzione verticale del flusso
        cond = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)

        ' The floor surface at Y = 0 is exposed to the interior from the wall's inner face to the
        ' slab's inner end.
        cond.PuntoA = New PonteTermicoFEM_Punto(Hp, 0)
        cond.PuntoB = New PonteTermicoFEM_Punto(L - lMensola, 0)
        ponte.CondizioniAlContorno.Add(cond)

        'Temperatura interna: direzione orizzontale del flusso
        cond = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)

        ' The wall's inner face at X = Hp is exposed to the interior from floor level to the top.
        cond.PuntoA = New PonteTermicoFEM_Punto(Hp, 0)
        cond.PuntoB = New PonteTermicoFEM_Punto(Hp, H - compenetrazione)
        ponte.CondizioniAlContorno.Add(cond)

        'Temperatura terreno: direzione verticale del flusso
        cond = New PonteTermicoFEM_CondizioneAlContorno(TTerra, 0, _nomeFlussoHTint, E_POSIZIONE.Terreno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)

        ' The ground temperature acts on the bottom edge of the first ground block, at -spP - 3
        ' after the shift. This is the only condition marked with Muffa.
        cond.PuntoA = New PonteTermicoFEM_Punto(-20, -spP - 3)
        cond.PuntoB = New PonteTermicoFEM_Punto(L - lMensola, -spP - 3)
        cond.Muffa = True
        ponte.CondizioniAlContorno.Add(cond)

        'Inserisci segmenti di misura

        'inserisci segmento di misura da poligono terreno a Test
        If pareteVsEsterno.Id = 0 Then
            ' Each measurement segment pairs an interior or exterior reference line with
            ' CreaPuntiMisuraU. The call receives half the line length, the thickness of the
            ' element measured and a fixed 0.2.
            sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, 0, "A"))
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, H - compenetrazione, "B"))
            ' The wall segment and the exterior floor segment carry the foundation-node flags.
            ' This pattern is repeated in each layout.
            sgm.NodoFondazioneParete_Parete = True
            sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Hp, 0.2)

            ponte.SegmentiDiMisura.Add(sgm)

            sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, 0, "B"))
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, 0, "A"))
            sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)
            ponte.SegmentiDiMisura.Add(sgm)

            sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, H - compenetrazione, "B"))
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
            sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Hp, 0.2)
            ponte.SegmentiDiMisura.Add(sgm)

            sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
            sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, -spP, "B"))
            sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)
            sgm.NodoFondazioneParete_Pavimento = True
            ponte.SegmentiDiMisura.Add(sgm)

        Else
            ' When the outer wall sits on the ground, segments use the outer wall thickness Lp and
            ' reference the inner face at X = Lp, which here equals Hp.
            If hterreno = 0 OrElse paretevsTerra.Id = 0 Then
                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lp, 0, "A"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lp, H - compenetrazione, "B"))
                sgm.NodoFondazioneParete_Parete = True
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Lp, 0.2)

                ponte.SegmentiDiMisura.Add(sgm)

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, 0, "B"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Lp, 0, "A"))
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)
                ponte.SegmentiDiMisura.Add(sgm)

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Esterno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, H - compenetrazione, "B"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Lp, 0.2)
                ponte.SegmentiDiMisura.Add(sgm)

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, -spP, "B"))
                sgm.NodoFondazioneParete_Pavimento = True
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)

                ponte.SegmentiDiMisura.Add(sgm)

            Else
                ' In the two-wall layout, the wall segments split at ground level hterreno - spP.
                ' The part above is measured against the exterior, and the part below against the
                ' ground.
                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, hterreno - spP, "B"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, H - compenetrazione, "A"))
                sgm.NodoFondazioneParete_Parete = True
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Lp, 0.2)

                ponte.SegmentiDiMisura.Add(sgm)

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Esterno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, H - compenetrazione, "A"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, hterreno - spP, "B"))
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Lp, 0.2)
                ponte.SegmentiDiMisura.Add(sgm)


                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, 0, "A"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, hterreno - spP, "B"))
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, Hp, 0.2)
                ' The buried segment is kept only when it has length, which means hterreno differs
                ' from spP. Its exterior counterpart is added only in that case.
                If sgm.LineaDiCalcolo.GetL() > 0 Then
                    ponte.SegmentiDiMisura.Add(sgm)

                    sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
                    sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, hterreno - spP, "B"))
                    sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
                    ' The exterior buried segment copies PuntoA and PuntoB from the interior
                    ' segment just added, so both share the same measurement points.
                    sgm.PuntoA = CType(ponte.SegmentiDiMisura(ponte.SegmentiDiMisura.Count - 1).PuntoA.Clone, PonteTermicoFEM_Punto)
                    sgm.PuntoB = CType(ponte.SegmentiDiMisura(ponte.SegmentiDiMisura.Count - 1).PuntoB.Clone, PonteTermicoFEM_Punto)
                    ponte.SegmentiDiMisura.Add(sgm)
                End If

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, 0, "B"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(Hp, 0, "A"))
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)
                ponte.SegmentiDiMisura.Add(sgm)

                sgm = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -spP, "A"))
                sgm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L - lMensola, -spP, "B"))
                sgm.NodoFondazioneParete_Pavimento = True
                sgm.CreaPuntiMisuraU(sgm.LineaDiCalcolo.GetL / 2, spP, 0.2)

                ponte.SegmentiDiMisura.Add(sgm)
            End If
        End If

        'aggiungi quote
        ponte.getBoundingBox(Xmin, Xmax, Ymin, Ymax)


        ' dH comes from RsiAscendente and is passed unchanged to every AddQuotaH and AddQuotaV
        ' call.
        dH = RsiAscendente
        dinizio = System.Math.Max(Lp, Hp)

        ' Horizontal dimensions sit above the drawing, offset by the thicker wall.
        Ymax += dinizio

        ' Xq stays 0 unless the outer wall is thicker, in which case it moves to the outer wall's
        ' face. For example, Hp=0.3 and Lp=0.4 give Xq=-0.1, so the wall dimension runs from -0.1
        ' to 0.3.
        If Lp > Hp Then Xq = -System.Math.Abs(Hp - Lp)

        If lMensola > 0 Then AddQuotaH(ponte, dH, Xq, Ymax, -lMensola, Ymax)
        AddQuotaH(ponte, dH, Xq, Ymax, Xq + System.Math.Max(Lp, Hp), Ymax)
        AddQuotaH(ponte, dH, Xq + System.Math.Max(Lp, Hp), Ymax, L - lMensola, Ymax)

        ' Ymax is restored, and Xmax is pushed right so vertical dimensions sit beside the
        ' drawing.
        Ymax -= dinizio
        Xmax += dinizio

        ' Without a raised ground, only slab thickness and wall height are dimensioned. Otherwise
        ' the slab thickness moves one step further out, so the buried depth and the exposed
        ' height can share the first column.
        If hterreno = 0 Then
            AddQuotaV(ponte, dH, Xmax, 0, Xmax, -spP)
            AddQuotaV(ponte, dH, Xmax, Ymax, Xmax, 0)
        Else
            AddQuotaV(ponte, dH, Xmax + dinizio, 0, Xmax + dinizio, -spP)
            ' A negative hterreno reaches this branch but gets no buried-depth dimension.
            If hterreno > 0 Then AddQuotaV(ponte, dH, Xmax, hterreno - spP, Xmax, -spP)
            AddQuotaV(ponte, dH, Xmax, Ymax, Xmax, hterreno - spP)
        End If

        If codMin = Double.MaxValue Then codMin = Lp / ventiMetri
        If codMin = codMax Then codMin /= 10

        ponte.AreaMaxMesh = 1
        ' hZ receives the ground height after any adjustment made in the layout branches.
        ponte.hZ = hterreno

        ponte.DirezionePeso = E_DIREZIONE_PESO.Y

        ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno

        ponte.Nome = "Parete con pavimento su terreno"

        ponte.IdStrutturaPrincipale = pareteVsEsterno.Id
        ponte.IdStrutturaSecondaria = pavimento.Id


        ' The grid is sized from the final wall height H before layers are named and coloured.
        ponte = UltimiRitocchi(H, ponte)
        ' Naming and colouring run last, after every polygon has been added.
        NominaStrati(ponte, True)

        ColoraStrati(ponte)

        Return ponte
    End Function

    ''' <summary>
    ''' Stamps the author and modification time, then sizes a square grid from the wall length.
    ''' Errors in any assignment are skipped.
    ''' </summary>
    Private Shared Function UltimiRitocchi(lParete As Double, ponte As PonteTermicoFEM) As PonteTermicoFEM
        On Error Resume Next

        ponte.Autore = CStr(Abilitazione.CodiceClienteStrong())

        ponte.DataModifica = Now
        ' The grid side is CInt(3 * lParete). For example, lParete=2.1 gives 6.3, which rounds to
        ' 6.
        ponte.Griglia.L = CInt(2 * lParete * 1.5)
        ponte.Griglia.H = ponte.Griglia.L
        ' Minor grid spacing is 25 and major spacing is 100, with the unit set to centimetri.
        ponte.Griglia.Dx = 25
        ponte.Griglia.DxPrimario = 100
        ponte.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

        Return ponte
    End Function

#End Region





End Class

End Namespace
