Imports TERMOLOG.Strumenti

Namespace PontiTermici
    Partial Public Class PonteTermicoFEMHelper

        ''' <summary>
        ''' Crea un ponte termico di un angolo interno con Pilastro
        ''' </summary>
        ''' <param name="L"></param>
        ''' <param name="interno"></param>
        ''' <param name="parete"></param>
        ''' <param name="LPil"></param>
        ''' <param name="HPil"></param>
        ''' <param name="matPil"></param>
        ''' <param name="matIso1"></param>
        ''' <param name="matIso2"></param>
        ''' <param name="isolatoEsterno"></param>
        ''' <param name="Liso1"></param>
        ''' <param name="Liso2"></param>
        ''' <param name="matInt"></param>
        ''' <param name="matEst"></param>
        ''' <param name="Test"></param>
        ''' <param name="Tint"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' - matEst e matInt sono inseriti nella parete come materiali di intonaco
        ''' - matIso1 e' il materiale dell'isolamento posto all'estradosso della parete (per pareti isolate esternamente)
        ''' - matIso2 e' il materiale dell'isolamento posto all'intradosso della parete  (per pareti isolate internamente)
        ''' - Liso1 e' lo sbordo dell'eventuale isolamento installato sull'estradosso del pilastro esterno
        ''' - Liso2 e' lo sbordo dell'eventuale isolamento posto dentro il pilastro
        ''' </remarks>
        Public Shared Function Crea_AngoloInternoConPilastro(
                ByVal L As Double, ByVal interno As Boolean,
                ByVal parete As Elementi.Opaca,
                ByVal LPil As Double, ByVal HPil As Double, ByVal matPil As Elementi.Materiale,
                ByVal matIso1 As Elementi.Materiale, ByVal matIso2 As Elementi.Materiale, ByVal isolatoEsterno As Boolean, ByVal Liso1 As Double, ByVal Liso2 As Double,
                ByVal matInt As Elementi.Materiale, ByVal matEst As Elementi.Materiale,
                ByVal Test As Double, ByVal Tint As Double) As PonteTermicoFEM

            ' The wall goes through PulisciStruttura before its thickness or layers are read,
            ' because every later step, from sParete to the split-and-slice calls in the band
            ' sections, works on parete.
            PulisciStruttura(parete, False)

            ' pt gathers every polygon, measuring segment and boundary condition built below, and
            ' is returned only after overlaps are resolved and layers named and coloured.
            Dim pt As New PonteTermicoFEM
            ' lx and hy are the running cursor: most placements start from them and advance them
            ' by the width or thickness just drawn, and each section resets them to its own
            ' starting point.
            Dim lx As Double
            Dim hy As Double

            ' Wall thickness in coordinate units; parete.Spessore and every material Spessore are
            ' divided by mille here and below, while the split depths passed to Spezza stay in the
            ' unscaled unit of parete.Spessore.
            Dim sParete As Double = parete.Spessore / mille
            Dim ditteruraPoligoni, xSinistra, dX As Double
            ' gMin and gMax start at opposite extremes so the first layer measured in the
            ' horizontal wall loop replaces them; gMin still at MaxValue later means no layer was
            ' thicker than 0.01, which triggers the fallback before the mesh area is set.
            Dim gMin As Double = Double.MaxValue
            Dim gMax As Double = Double.MinValue

            'recupera la geometria della brisolle
            Dim SbrisolleEstradosso, SbrisolleIntradosso As Double
            ' These thicknesses stay zero unless the matching material is present with positive
            ' thickness, and every later greater-than-zero test relies on that. matIso1 feeds
            ' SpessoreIntradosso and matIso2 feeds SpessoreEstradosso; their GUIDs later mark band
            ' polygons as pillar insulation. The sum of the two insulation thicknesses and the
            ' outer plaster, divided by mille and called o below, is how far the wrap pushes the
            ' outer faces past the pillar, so the outer corner ends at (-o, o).
            Dim SpessoreEstradosso, SpessoreIntradosso As Double
            Dim GIsoEstradosso, GIsoIntradosso As String
            ' Lengths of the inner plaster strips under and beside the pillar; each stays zero
            ' when its strip is not drawn and decides whether the matching inner boundary
            ' condition is added.
            Dim lunghezzaIntonacoSotto, lunghezzaIntonacoLato As Double

            ' sovraspessore holds a split depth in the unit of parete.Spessore, reused by every
            ' band section.
            Dim sovraspessore As Double
            Dim spessoreIsolamento As Double
            ' Outer and inner layer groups cut from the wall, taken afresh before each band is
            ' drawn.
            Dim materialiEstradosso, materialiIntradosso As List(Of Elementi.Materiale)

            ' For an exterior-side corner the wall's layer list is reversed in place on the
            ' caller's object and the two plasters swap roles. The geometry below always draws the
            ' last listed layer at the outer face, so this builds the same shape from the other
            ' side; the list is reversed back just before returning.
            If Not interno Then
                parete.Materiali.Reverse()
                ' The swap goes through Clone copies, and a missing plaster stays Nothing on its
                ' new side.
                Dim matScambio As Elementi.Materiale = If(matEst IsNot Nothing, matEst.Clone, Nothing)
                matEst = If(matInt IsNot Nothing, matInt.Clone, Nothing)
                matInt = matScambio
            End If

            If matEst IsNot Nothing AndAlso matEst.Spessore > 0 Then
                SbrisolleEstradosso = matEst.Spessore
            End If
            If matInt IsNot Nothing AndAlso matInt.Spessore > 0 Then
                SbrisolleIntradosso = matInt.Spessore
            End If
            If matIso1 IsNot Nothing AndAlso matIso1.Spessore > 0 Then
                SpessoreIntradosso = matIso1.Spessore
                GIsoIntradosso = matIso1.GUID
            End If
            If matIso2 IsNot Nothing AndAlso matIso2.Spessore > 0 Then
                SpessoreEstradosso = matIso2.Spessore
                GIsoEstradosso = matIso2.GUID
            End If

            ' A zero L defaults to five wall thicknesses, and an interior corner adds one more;
            ' dLL, the length of each wall leg, is L minus one thickness. With sParete = 0.3 and L
            ' = 0, interno gives L = 1.8 and dLL = 1.5, otherwise L = 1.5 and dLL = 1.2.
            If L = 0 Then
                L = 5 * sParete
            End If
            If interno Then
                L += sParete
            End If
            Dim dLL As Double = L - sParete
            Dim dP As Double

            Dim materiali As New List(Of Elementi.Materiale)
            If matInt IsNot Nothing AndAlso matInt.Spessore > 0 Then
                materiali.Add(matInt)
                dP += matInt.Spessore / mille
            End If
            If matIso1 IsNot Nothing AndAlso matIso1.Spessore > 0 Then
                If Not isolatoEsterno Then
                    materiali.Add(matIso1)
                    dP += matIso1.Spessore / mille
                End If
            End If
            If matIso2 IsNot Nothing AndAlso matIso2.Spessore > 0 Then
                If Not isolatoEsterno Then
                    materiali.Add(matIso2)
                    dP += matIso2.Spessore / mille
                End If
            End If

            'pilastro
            Dim pol As PonteTermicoFEM_Poligono
            ' The pillar rectangle reaches LPil to the right and HPil downward from the origin,
            ' and every other polygon is positioned relative to it; matPil must not be Nothing
            ' because it is cloned.
            pol = New PonteTermicoFEM_Poligono
            lx = 0
            hy = 0
            pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))
            pol.Punti.Add(New PonteTermicoFEM_Punto(lx + LPil, hy, "B"))
            pol.Punti.Add(New PonteTermicoFEM_Punto(lx + LPil, hy - HPil, "C"))
            pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy - HPil, "D"))

            pol.Materiale = matPil.Clone
            pol.Nome = "Pilastro"
            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
            pt.Poligoni.Add(pol)


            'verifica se c'e' isolamento interno al pilastro
            '----------------------------------------------------------
            ' Isolamento pilastro
            '----------------------------------------------------------
            If SpessoreEstradosso > 0 Then
                ' The band of thickness t = matIso2.Spessore / mille is traced A to F around the
                ' outside of the pillar's left and top faces and back along the inside corner.
                ' With the cursor at (0, 0), LPil = 0.3, HPil = 0.4 and t = 0.05 the points are
                ' A(-0.05, 0.05), B(0.3, 0.05), C(0.3, 0), D(0, 0), E(0, -0.4) and F(-0.05, -0.4),
                ' so its ends are flush with the pillar's right and bottom faces.
                pol = New PonteTermicoFEM_Poligono
                ditteruraPoligoni = matIso2.Spessore / mille
                lx -= ditteruraPoligoni
                hy += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "B"))
                hy -= ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "C"))
                lx += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "D"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, -HPil, "E"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx - ditteruraPoligoni, -HPil, "F"))

                pol.Materiale = matIso2.Clone
                pol.Nome = "Isolamento pilastro"
                pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(pol)

                'aggiorna coordinate asse origine
                lx = pol.Punti(0).x
                hy = pol.Punti(0).y
            End If

            '----------------------------------------------------------
            ' Isolamento interno pilastro
            '----------------------------------------------------------
            If SpessoreIntradosso > 0 Then
                ' The matIso1 band uses the same six-point trace from the current cursor, so it
                ' wraps whatever lies inside it, or the bare pillar when matIso2 is absent.
                ' Continuing the example with t = 0.08, A is (-0.13, 0.13) and D is (-0.05, 0.05),
                ' still ending flush at x = LPil and y = -HPil.
                pol = New PonteTermicoFEM_Poligono
                ditteruraPoligoni = matIso1.Spessore / mille
                lx -= ditteruraPoligoni
                hy += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "B"))
                hy -= ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "C"))
                lx += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "D"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, -HPil, "E"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx - ditteruraPoligoni, -HPil, "F"))

                pol.Materiale = matIso1.Clone
                pol.Nome = "Isolamento pilastro"
                pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(pol)

                'aggiorna coordinate asse origine
                lx = pol.Punti(0).x
                hy = pol.Punti(0).y
            End If

            '----------------------------------------------------------
            ' Intonaco esterno pilastro
            '----------------------------------------------------------
            If SbrisolleEstradosso > 0 Then
                ' The outer plaster is the last wrap layer, so after it the outer corner of the
                ' whole wrap is (-o, o); matEst is not Nothing here because SbrisolleEstradosso is
                ' only ever set from it.
                pol = New PonteTermicoFEM_Poligono
                ditteruraPoligoni = SbrisolleEstradosso / mille
                lx -= ditteruraPoligoni
                hy += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "B"))
                hy -= ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(LPil, hy, "C"))
                lx += ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "D"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, -HPil, "E"))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx - ditteruraPoligoni, -HPil, "F"))

                pol.Materiale = matEst.Clone
                pol.Nome = "Pilastro"
                pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(pol)

                'aggiorna coordinate asse origine
                lx = pol.Punti(5).x
                hy = pol.Punti(5).y
            End If

            ' qPen holds first the length of the plaster strip under the pillar, then the length
            ' of the strip beside it.
            Dim qPen As Double
            '----------------------------------------------------------
            ' Intonaco interno parete lato pilastro 
            '----------------------------------------------------------
            If SbrisolleIntradosso > 0 Then
                ' The under-pillar strip runs from the vertical wall's inner face at x = sParete -
                ' o to the pillar's right face plus the inner plaster thickness. With LPil = 0.3,
                ' o = 0.13, sParete = 0.3 and plaster 0.015, qPen = 0.3 + 0.13 - 0.3 + 0.015 =
                ' 0.145, so the strip spans x = 0.17 to 0.315.
                qPen = LPil + (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - sParete + SbrisolleIntradosso / mille

                ' Lengths within 0.005 of zero draw nothing. Because the test uses the absolute
                ' value, a negative length beyond that still draws a strip, but
                ' lunghezzaIntonacoSotto is then negative and its boundary condition is not added.
                If Math.Abs(qPen) > 0.005 Then

                    lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
                    lx += sParete

                    hy = -HPil

                    pol = New PonteTermicoFEM_Poligono
                    ditteruraPoligoni = matInt.Spessore / mille
                    ' The strip hangs below the pillar's bottom face, from y = -HPil down by the
                    ' inner plaster thickness.
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx + qPen, hy))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx + qPen, hy - SbrisolleIntradosso / mille))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy - SbrisolleIntradosso / mille))

                    pol.Materiale = matInt.Clone
                    pol.Nome = "Pilastro"
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    lunghezzaIntonacoSotto = qPen
                End If

                ' The side strip runs from the horizontal wall's inner face at y = o - sParete
                ' down to the pillar's bottom at y = -HPil, so its length is HPil + o - sParete.
                ' With HPil = 0.4, o = 0.13 and sParete = 0.3 that is 0.23, from y = -0.17 to
                ' -0.4; when that inner face is at or below the pillar bottom nothing is drawn.
                qPen = HPil + (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - sParete

                If qPen > 0 Then
                    ' It sits against the pillar's right face, as wide as the inner plaster.
                    lx = LPil
                    hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - sParete

                    pol = New PonteTermicoFEM_Poligono
                    ditteruraPoligoni = matInt.Spessore / mille
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx + SbrisolleIntradosso / mille, hy))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx + SbrisolleIntradosso / mille, hy - qPen))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy - qPen))

                    pol.Materiale = matInt.Clone
                    pol.Nome = "Pilastro"
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    lunghezzaIntonacoLato = qPen
                End If
            End If

            ' The vertical-leg bands start at the outer face x = -o, level with the pillar's
            ' bottom.
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            hy = -HPil

            ' Liso1 and Liso2 arrive in the unscaled unit and are scaled in place, so every later
            ' comparison and Max works in coordinate units; being ByVal, the caller's values are
            ' unchanged.
            Liso1 /= mille
            ' The branches below follow which overhangs are positive: both, only Liso1, or only
            ' Liso2. With both at zero no band is drawn and, since Max is then zero, the wall leg
            ' starts right at the pillar's bottom.
            Liso2 /= mille

            '----------------------------------------------------------
            'caso isolamento lato pilastro e sotto al pilastro
            '----------------------------------------------------------
            If Liso1 > 0 And Liso2 > 0 Then
                Dim mxLiso As Double = Math.Max(Liso2, Liso1)

                ' With Liso1 longer, a band of length Liso2 holds both insulations and is followed
                ' by a band of length Liso1 - Liso2 with matIso1 alone, giving the stepped end.
                If Liso1 > Liso2 Then
                    'isolamento Lato pilastro con scalino
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    ' Splitting the wall at its thickness minus the outer plaster and keeping
                    ' SottoStrutturaDopo gives the outer group; these depths are in the unit of
                    ' parete.Spessore, not divided by mille.
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                    'modifica estradosso parete
                    'modifica intradosso
                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                    ' The second split, deeper by both insulation thicknesses, gives the inner
                    ' group through SottoStrutturaPrima, so the gap between the two depths is the
                    ' slot the insulations fill. With Spessore 300, outer plaster 15, matIso1 80
                    ' and matIso2 50, the outer group starts at 285, the inner group ends at 155,
                    ' and the 130 between equals 80 + 50.
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    'isolamento Lato pilastro con scalino
                    'isolamento materiali inferiori in spessore
                    materiali.Clear()
                    ' The list runs inner group, matIso2, matIso1, outer group. Walking it
                    ' backwards from x = -o puts the outer group at the outer face and matIso1
                    ' outside matIso2, matching both the wrap around the pillar and the wall loop
                    ' below, which also draws the last listed layer first.
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso2)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)
                    For i As Integer = materiali.Count - 1 To 0 Step -1
                        ' IntoncoFresco layers are skipped here as in the wall loops, so band
                        ' columns line up with the wall columns drawn beyond them.
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        ' Each layer becomes a column as wide as its thickness, reaching Liso2
                        ' downward from the pillar's bottom level.
                        pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -Liso2)
                        pol.Materiale = materiali(i).Clone()
                        ' A GUID matching either recorded insulation names the polygon as pillar
                        ' insulation; every other layer takes the wall's name.
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        ' Advancing by the thickness puts the next layer beside this one.
                        lx += spessoreIsolamento

                    Next
                    'isolamento materiali superiori in spessore
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    ' For the second band only matIso1's slot is opened: the outer group starts at
                    ' the same depth, while the inner group now ends just matIso1's thickness
                    ' deeper, so matIso2's slot is filled by wall layers again. In the example the
                    ' inner group ends at 205, leaving a gap of 80.
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)

                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    materiali.Clear()
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)

                    ' The second band starts where the first ended, at y = -HPil - Liso2, and is
                    ' Liso1 - Liso2 long; with HPil = 0.4, Liso1 = 0.2 and Liso2 = 0.1 the bands
                    ' span y = -0.4 to -0.5 and -0.5 to -0.6.
                    lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
                    hy = -HPil - Liso2
                    For i As Integer = (materiali.Count - 1) To 0 Step -1
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -(Liso1 - Liso2))
                        pol.Materiale = materiali(i).Clone()
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        lx += spessoreIsolamento
                    Next

                Else
                    'isolamento Lato pilastro con scalino
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    ' With Liso1 not longer than Liso2, the first band holds both insulations over
                    ' length Liso1, split at the same depths as above.
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                    'modifica estradosso parete
                    'modifica intradosso
                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    materiali.Clear()
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso2)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)
                    For i As Integer = (materiali.Count - 1) To 0 Step -1
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -Liso1)
                        pol.Materiale = materiali(i).Clone()
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        lx += spessoreIsolamento
                    Next

                    'caso in cui l'asteto interno è più lungo dell'isolamento interno al pilastro
                    If (Liso2 - Liso1) > 0 Then
                        'isolamento materiali superiori in spessore
                        sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                        ' Only when Liso2 is strictly longer does a second band of length Liso2 -
                        ' Liso1 follow, opening just matIso2's slot: the outer group starts below
                        ' the outer plaster and matIso1, the inner group ends matIso2's thickness
                        ' deeper. With equal lengths the single band covers the whole overhang.
                        parete.Spezza(sovraspessore)
                        materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)

                        sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                        parete.Spezza(sovraspessore)
                        materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                        materiali.Clear()
                        materiali.AddRange(materialiIntradosso)
                        materiali.Add(matIso2)
                        materiali.AddRange(materialiEstradosso)

                        lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
                        ' This band starts at y = -HPil - Liso1, right below the first.
                        hy = -HPil - Liso1
                        For i As Integer = (materiali.Count - 1) To 0 Step -1
                            If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                            pol = New PonteTermicoFEM_Poligono
                            spessoreIsolamento = materiali(i).Spessore / mille
                            pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -(Liso2 - Liso1))
                            pol.Materiale = materiali(i).Clone()
                            If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                                pol.Nome = "Isolamento pilastro"
                            Else
                                pol.Nome = parete.Nome
                            End If
                            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                            pt.Poligoni.Add(pol)

                            lx += spessoreIsolamento
                        Next
                    End If
                End If
            ElseIf Liso1 > 0 And Liso2 = 0 Then
                'isolamento Lato pilastro con scalino
                sovraspessore = parete.Spessore - SbrisolleEstradosso
                ' With only Liso1, a band of length Liso1 holds matIso1 alone, its slot opened
                ' between the same two depths used for the matIso1-only step above.
                parete.Spezza(sovraspessore)
                materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                'modifica estradosso parete
                'modifica intradosso
                sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                parete.Spezza(sovraspessore)
                materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                materiali.Clear()
                materiali.AddRange(materialiIntradosso)
                materiali.Add(matIso1)
                materiali.AddRange(materialiEstradosso)

                For i As Integer = (materiali.Count - 1) To 0 Step -1
                    If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                    pol = New PonteTermicoFEM_Poligono
                    spessoreIsolamento = materiali(i).Spessore / mille
                    pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -Liso1)
                    pol.Materiale = materiali(i).Clone()
                    If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                        pol.Nome = "Isolamento pilastro"
                    Else
                        pol.Nome = parete.Nome
                    End If
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    lx += spessoreIsolamento
                Next

            ElseIf Liso1 = 0 And Liso2 > 0 Then
                'isolamento Lato pilastro con scalino
                sovraspessore = parete.Spessore - SbrisolleEstradosso
                ' With only Liso2, a band of length Liso2 holds matIso2 alone, while the inner
                ' group is taken from the depth below both insulation thicknesses, as in the
                ' two-insulation bands.
                parete.Spezza(sovraspessore)
                materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                'modifica estradosso parete
                'modifica intradosso
                sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                parete.Spezza(sovraspessore)
                materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                materiali.Clear()
                materiali.AddRange(materialiIntradosso)
                materiali.Add(matIso2)
                materiali.AddRange(materialiEstradosso)

                For i As Integer = (materiali.Count - 1) To 0 Step -1
                    If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                    pol = New PonteTermicoFEM_Poligono
                    spessoreIsolamento = materiali(i).Spessore / mille
                    pol.AggiungiRettangolo(lx, hy, spessoreIsolamento, -Liso2)
                    pol.Materiale = materiali(i).Clone()
                    If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                        pol.Nome = "Isolamento pilastro"
                    Else
                        pol.Nome = parete.Nome
                    End If
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    lx += spessoreIsolamento
                Next
            End If

            ' The vertical wall leg starts below the longer band, at y = -HPil - Max(Liso1,
            ' Liso2), again from the outer face x = -o.
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            hy = -HPil - Math.Max(Liso1, Liso2)

            '----------------------------------------------------------
            ' Pareti interna e esterna della parete
            '----------------------------------------------------------
            For i As Integer = parete.Materiali.Count - 1 To 0 Step -1
                ' Each layer that is not IntoncoFresco becomes a column as wide as its thickness
                ' and dLL long, drawn from the last listed layer at the outer face inward.
                If parete.Materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                pol = New PonteTermicoFEM_Poligono
                ditteruraPoligoni = parete.Materiali(i).Spessore / mille
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx + ditteruraPoligoni, hy))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx + ditteruraPoligoni, hy - dLL))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy - dLL))
                lx += ditteruraPoligoni

                pol.Materiale = parete.Materiali(i).Clone
                pol.Nome = parete.Nome
                pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(pol)
            Next

            ' The horizontal-leg bands mirror the vertical ones: they start at the pillar's right
            ' face x = LPil on the outer face y = o, stack each layer downward, and run along x.
            lx = LPil
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille

            If Liso1 > 0 And Liso2 > 0 Then
                Dim mxLiso As Double = Math.Max(Liso2, Liso1)

                ' Same stepped layout as on the vertical leg: both insulations over Liso2, then
                ' matIso1 alone over Liso1 - Liso2.
                If Liso1 > Liso2 Then
                    'isolamento Lato pilastro con scalino
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                    'modifica estradosso parete
                    'modifica intradosso
                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    'isolamento Lato pilastro con scalino
                    'isolamento materiali inferiori in spessore
                    materiali.Clear()
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso2)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)
                    For i As Integer = materiali.Count - 1 To 0 Step -1
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        ' Here the band length is the width and the layer thickness the downward
                        ' height.
                        pol.AggiungiRettangolo(lx, hy, Liso2, -spessoreIsolamento)
                        pol.Materiale = materiali(i).Clone()
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        hy -= spessoreIsolamento
                    Next
                    'isolamento materiali superiori in spessore
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)

                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    materiali.Clear()
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)

                    ' The second band continues at x = LPil + Liso2 and hy returns to the outer
                    ' face, since each band stacks its layers from there.
                    lx += Liso2
                    hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille

                    For i As Integer = (materiali.Count - 1) To 0 Step -1
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        pol.AggiungiRettangolo(lx, hy, (Liso1 - Liso2), -spessoreIsolamento)
                        pol.Materiale = materiali(i).Clone()
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        hy -= spessoreIsolamento
                    Next
                Else
                    'isolamento Lato pilastro con scalino
                    sovraspessore = parete.Spessore - SbrisolleEstradosso
                    ' Both insulations over length Liso1 when Liso1 is not longer than Liso2.
                    parete.Spezza(sovraspessore)
                    materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                    'modifica estradosso parete
                    'modifica intradosso
                    sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                    parete.Spezza(sovraspessore)
                    materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                    materiali.Clear()
                    materiali.AddRange(materialiIntradosso)
                    materiali.Add(matIso2)
                    materiali.Add(matIso1)
                    materiali.AddRange(materialiEstradosso)
                    For i As Integer = materiali.Count - 1 To 0 Step -1
                        If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                        pol = New PonteTermicoFEM_Poligono
                        spessoreIsolamento = materiali(i).Spessore / mille
                        pol.AggiungiRettangolo(lx, hy, Liso1, -spessoreIsolamento)
                        pol.Materiale = materiali(i).Clone()
                        If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                            pol.Nome = "Isolamento pilastro"
                        Else
                            pol.Nome = parete.Nome
                        End If
                        pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                        pt.Poligoni.Add(pol)

                        hy -= spessoreIsolamento
                    Next

                    If (Liso2 - Liso1) > 0 Then
                        'isolamento materiali superiori in spessore
                        sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                        ' Only when Liso2 is strictly longer does a matIso2-only band of length
                        ' Liso2 - Liso1 follow, starting at x = LPil + Liso1.
                        parete.Spezza(sovraspessore)
                        materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)

                        sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                        parete.Spezza(sovraspessore)
                        materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                        materiali.Clear()
                        materiali.AddRange(materialiIntradosso)
                        materiali.Add(matIso2)
                        materiali.AddRange(materialiEstradosso)

                        hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
                        lx += Liso1
                        For i As Integer = (materiali.Count - 1) To 0 Step -1
                            If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                            pol = New PonteTermicoFEM_Poligono
                            spessoreIsolamento = materiali(i).Spessore / mille
                            pol.AggiungiRettangolo(lx, hy, Liso2 - Liso1, -spessoreIsolamento)
                            pol.Materiale = materiali(i).Clone()
                            If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                                pol.Nome = "Isolamento pilastro"
                            Else
                                pol.Nome = parete.Nome
                            End If
                            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                            pt.Poligoni.Add(pol)

                            hy -= spessoreIsolamento
                        Next
                    End If
                End If
            ElseIf Liso1 > 0 And Liso2 = 0 Then
                'isolamento Lato pilastro con scalino
                sovraspessore = parete.Spessore - SbrisolleEstradosso
                ' Only Liso1: matIso1 alone over its length, as on the vertical leg.
                parete.Spezza(sovraspessore)
                materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                'modifica estradosso parete
                'modifica intradosso
                sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso)
                parete.Spezza(sovraspessore)
                materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                materiali.Clear()
                materiali.AddRange(materialiIntradosso)
                materiali.Add(matIso1)
                materiali.AddRange(materialiEstradosso)

                For i As Integer = (materiali.Count - 1) To 0 Step -1
                    If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                    pol = New PonteTermicoFEM_Poligono
                    spessoreIsolamento = materiali(i).Spessore / mille
                    pol.AggiungiRettangolo(lx, hy, Liso1, -spessoreIsolamento)
                    pol.Materiale = materiali(i).Clone()
                    If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                        pol.Nome = "Isolamento pilastro"
                    Else
                        pol.Nome = parete.Nome
                    End If
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    hy -= spessoreIsolamento
                Next

            ElseIf Liso1 = 0 And Liso2 > 0 Then
                'isolamento Lato pilastro con scalino
                sovraspessore = parete.Spessore - SbrisolleEstradosso
                ' Only Liso2: matIso2 alone over its length, as on the vertical leg.
                parete.Spezza(sovraspessore)
                materialiEstradosso = parete.SottoStrutturaDopo(sovraspessore)
                'modifica estradosso parete
                'modifica intradosso
                sovraspessore = parete.Spessore - (SbrisolleEstradosso + SpessoreIntradosso + SpessoreEstradosso)
                parete.Spezza(sovraspessore)
                materialiIntradosso = parete.SottoStrutturaPrima(sovraspessore)

                materiali.Clear()
                materiali.AddRange(materialiIntradosso)
                materiali.Add(matIso2)
                materiali.AddRange(materialiEstradosso)

                For i As Integer = (materiali.Count - 1) To 0 Step -1
                    If materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                    pol = New PonteTermicoFEM_Poligono
                    spessoreIsolamento = materiali(i).Spessore / mille
                    pol.AggiungiRettangolo(lx, hy, Liso2, -spessoreIsolamento)
                    pol.Materiale = materiali(i).Clone()
                    If materiali(i).GUID = GIsoIntradosso Or materiali(i).GUID = GIsoEstradosso Then
                        pol.Nome = "Isolamento pilastro"
                    Else
                        pol.Nome = parete.Nome
                    End If
                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                    pt.Poligoni.Add(pol)

                    hy -= spessoreIsolamento
                Next
            End If

            ' The horizontal wall leg begins past the longer band and runs dLL to the right, its
            ' layers stacked down from the outer face y = o.
            lx = LPil + Math.Max(Liso1, Liso2)
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille

            For i As Integer = parete.Materiali.Count - 1 To 0 Step -1
                If parete.Materiali(i).Tipo = TipoMateriale.IntoncoFresco Then Continue For
                pol = New PonteTermicoFEM_Poligono
                ditteruraPoligoni = parete.Materiali(i).Spessore / mille
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx + dLL, hy))
                hy -= ditteruraPoligoni
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx + dLL, hy))
                pol.Punti.Add(New PonteTermicoFEM_Punto(lx, hy))

                pol.Materiale = parete.Materiali(i).Clone
                pol.Nome = parete.Nome
                pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                pt.Poligoni.Add(pol)
                ' Only layers thicker than 0.01 can lower gMin, while every layer counts for gMax;
                ' with layers of 0.25, 0.005 and 0.02, gMin ends at 0.02 and gMax at 0.25.
                If ditteruraPoligoni > 0.01 Then
                    gMin = Math.Min(gMin, ditteruraPoligoni)
                End If
                gMax = Math.Max(gMax, ditteruraPoligoni)
            Next

            xSinistra = -L - sParete
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            hy = -HPil - Math.Max(Liso2, Liso1) - dLL
            ' dX = L / 10 offsets the measuring segments' reference points from the pillar; with L
            ' = 1.8 it is 0.18.
            dX = L / 10

            '----------------------------------------------------------
            ' Misura esterna z.1
            '----------------------------------------------------------
            Dim smm As PonteTermicoFEM_SegmentoDiMisura
            ' The external measure follows the whole outer boundary: up the vertical leg's outer
            ' face to the outer corner, then along the horizontal leg's outer face. With o = 0.13,
            ' HPil = 0.4, longer overhang 0.2, dLL = 1.5 and LPil = 0.3, A is (-0.13, -2.1), F is
            ' (-0.13, 0.13) and G is (2.0, 0.13).
            smm = New PonteTermicoFEM_SegmentoDiMisura
            smm.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))

            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "F"))

            lx = LPil + Math.Max(Liso2, Liso1) + dLL

            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "G"))

            ' PuntoA and PuntoB sit at y = -sParete - dLL / 2, dX outside either end of the
            ' pillar's span from 0 to LPil.
            hy = -sParete - dLL / 2

            lx = 0
            smm.PuntoA = New PonteTermicoFEM_Punto(lx - dX, hy, "P1")
            lx = LPil
            smm.PuntoB = New PonteTermicoFEM_Punto(lx + dX, hy, "P2")

            pt.SegmentiDiMisura.Add(smm)

            '----------------------------------------------------------
            ' Misura interna Z.2
            '----------------------------------------------------------
            smm = New PonteTermicoFEM_SegmentoDiMisura
            smm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO

            ' The first internal measure runs up the vertical leg's inner face, x = sParete - o,
            ' from the leg's bottom to the pillar's bottom level; in the example x = 0.17.
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille + parete.Spessore / mille
            hy = -HPil - Math.Max(Liso2, Liso1) - dLL
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "A"))

            hy = -HPil
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "F"))
            ' Its reference points sit at three quarters of the leg's bottom coordinate, again dX
            ' outside the pillar's span.
            hy = (-HPil - Math.Max(Liso2, Liso1) - dLL) * 0.75
            lx = 0
            smm.PuntoA = New PonteTermicoFEM_Punto(lx - dX, hy, "P1")
            lx = LPil
            smm.PuntoB = New PonteTermicoFEM_Punto(lx + dX, hy, "P2")
            pt.SegmentiDiMisura.Add(smm)


            '----------------------------------------------------------
            ' Misura interna Z.3
            '----------------------------------------------------------
            smm = New PonteTermicoFEM_SegmentoDiMisura
            smm.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO

            lx = LPil
            ' The second internal measure runs along the horizontal leg's inner face, y = o -
            ' sParete, from the pillar's right face to the end of the leg; both of its points
            ' carry the label G.
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - parete.Spessore / mille
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "G"))
            lx = LPil + dLL + Math.Max(Liso2, Liso1)
            smm.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(lx, hy, "G"))

            ' Its reference points sit at three quarters of the leg's end coordinate, dX below
            ' that face and dLL plus dX above it, both labelled P1.
            lx = (LPil + dLL + Math.Max(Liso2, Liso1)) * 0.75
            smm.PuntoA = New PonteTermicoFEM_Punto(lx, hy - dX, "P1")
            hy += dLL
            smm.PuntoB = New PonteTermicoFEM_Punto(lx, hy + dX, "P1")
            pt.SegmentiDiMisura.Add(smm)


            '----------------------------------------------------------
            ' Condizione al contorno esterna in alto
            '----------------------------------------------------------
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            ' Both external conditions start from the outer corner (-o, o).
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille

            ' The first external condition covers the vertical outer face from the corner down to
            ' the leg's bottom, at Test with surface resistance 0.04.
            Dim qcc As New PonteTermicoFEM_CondizioneAlContorno
            qcc.Temperatura = Test
            qcc.RSuperficiale = 0.04
            qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            qcc.Posizione = E_POSIZIONE.Esterno
            qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
            hy = -HPil - Math.Max(Liso2, Liso1) - dLL
            qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
            pt.CondizioniAlContorno.Add(qcc)

            '----------------------------------------------------------
            ' Condizione al contorno esterna in basso
            '----------------------------------------------------------
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille
            ' The second external condition covers the horizontal outer face from the same corner
            ' to the end of the horizontal leg.
            qcc = New PonteTermicoFEM_CondizioneAlContorno
            qcc.Temperatura = Test
            qcc.RSuperficiale = 0.04
            qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            qcc.Posizione = E_POSIZIONE.Esterno
            qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
            lx = LPil + dLL + Math.Max(Liso2, Liso1)
            qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
            pt.CondizioniAlContorno.Add(qcc)

            '----------------------------------------------------------
            ' Condizione al contorno interna parete 1
            '----------------------------------------------------------
            qcc = New PonteTermicoFEM_CondizioneAlContorno
            ' The first internal condition runs along the vertical leg's inner face from -HPil
            ' minus the inner plaster thickness, where the under-pillar strip ends, to the leg's
            ' bottom.
            qcc.Temperatura = Tint
            qcc.RSuperficiale = RsiOrizzontale
            qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            qcc.Posizione = E_POSIZIONE.Interno
            lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille + parete.Spessore / mille
            hy = -HPil - SbrisolleIntradosso / mille
            qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
            hy = -HPil - Math.Max(Liso2, Liso1) - dLL
            qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
            pt.CondizioniAlContorno.Add(qcc)

            '----------------------------------------------------------
            ' Condizione al contorno interna parete 2
            '----------------------------------------------------------
            qcc = New PonteTermicoFEM_CondizioneAlContorno
            qcc.Temperatura = Tint
            qcc.RSuperficiale = RsiOrizzontale
            qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            qcc.Posizione = E_POSIZIONE.Interno
            ' The second internal condition runs along the horizontal leg's inner face, starting
            ' at LPil plus the inner plaster thickness, just past the side strip.
            lx = LPil + SbrisolleIntradosso / mille
            hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - parete.Spessore / mille
            qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
            lx = LPil + Math.Max(Liso1, Liso2) + dLL
            qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
            pt.CondizioniAlContorno.Add(qcc)

            '----------------------------------------------------------
            ' Condizione al contorno interna intradosso
            '----------------------------------------------------------
            If lunghezzaIntonacoSotto > 0 Then
                ' The underside of the under-pillar strip gets its own condition only when that
                ' strip was drawn with a positive length; in the example it runs from x = 0.17 to
                ' 0.315 at y = -0.415.
                qcc = New PonteTermicoFEM_CondizioneAlContorno
                qcc.Temperatura = Tint
                qcc.RSuperficiale = RsiOrizzontale
                qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                qcc.Posizione = E_POSIZIONE.Interno
                lx = -(SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille + parete.Spessore / mille
                hy = -HPil - SbrisolleIntradosso / mille
                qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
                lx += lunghezzaIntonacoSotto
                qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
                pt.CondizioniAlContorno.Add(qcc)
            End If

            ' Adding the inner plaster thickness makes the side condition reach the under-strip's
            ' lower corner: 0.23 + 0.015 = 0.245 takes it from y = -0.17 down to -0.415. With no
            ' inner plaster and no side strip the length stays zero and no condition is added.
            lunghezzaIntonacoLato += SbrisolleIntradosso / mille

            If lunghezzaIntonacoLato > 0 Then
                qcc = New PonteTermicoFEM_CondizioneAlContorno
                qcc.Temperatura = Tint
                qcc.RSuperficiale = RsiOrizzontale
                qcc.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                qcc.Posizione = E_POSIZIONE.Interno
                lx = LPil + SbrisolleIntradosso / mille
                hy = (SpessoreIntradosso + SpessoreEstradosso + SbrisolleEstradosso) / mille - parete.Spessore / mille
                qcc.PuntoA = New PonteTermicoFEM_Punto(lx, hy)
                hy -= lunghezzaIntonacoLato
                qcc.PuntoB = New PonteTermicoFEM_Punto(lx, hy)
                pt.CondizioniAlContorno.Add(qcc)
            End If

            ' For an exterior-side corner every condition trades sides (former external ones get
            ' Tint with RsiOrizzontale, former internal ones Test with 0.04) and each measure's
            ' type is flipped, matching the reversed layer order the geometry was built from.
            If Not interno Then
                'effettuo l'inversione dei codici delle misure
                'e delle condizioni al contorno
                For i As Integer = 0 To pt.CondizioniAlContorno.Count - 1
                    If pt.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Esterno Then
                        pt.CondizioniAlContorno(i).Temperatura = Tint
                        pt.CondizioniAlContorno(i).RSuperficiale = RsiOrizzontale
                        pt.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Interno
                    Else
                        pt.CondizioniAlContorno(i).Temperatura = Test
                        pt.CondizioniAlContorno(i).RSuperficiale = 0.04
                        pt.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Esterno
                    End If
                Next
                For i As Integer = 0 To pt.SegmentiDiMisura.Count - 1
                    If pt.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO Then
                        pt.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
                    Else
                        pt.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
                    End If
                Next
            End If

            'ridimensiona i poligoni in modo da non sovrapporsi
            '----------------------------------------------------------
            RisolviSovrapposizioni(pt)

            'ricerca area e lunghezza minimale per impsotazione mesh
            '----------------------------------------------------------
            If gMin = Double.MaxValue Then
                ' When no layer exceeded 0.01, gMin falls back to sParete / ventiMetri.
                gMin = sParete / ventiMetri
            End If
            ' When a single thickness set both gMin and gMax, a tenth of it is used instead.
            If gMin = gMax Then
                gMin = gMin / 10
            End If
            ' The largest mesh element area is ten times gMin squared; gMin = 0.02 gives 0.004.
            pt.AreaMaxMesh = (gMin ^ 2) * 10

            ' Archetype, name, main-structure id and weight direction are fixed for this corner
            ' type, and the model is stamped with an author code and the current time.
            pt.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente
            pt.Nome = "Angolo sporgente con pilastro"
            pt.IdStrutturaPrincipale = parete.Id
            pt.DirezionePeso = E_DIREZIONE_PESO.Z
            pt.Autore = Abilitazione.CodiceClienteStrong()
            pt.DataModifica = Now

            With pt
                ' The grid side is CInt(2 * dLL * 1.5), and CInt rounds halves to even: dLL = 1.5
                ' gives 4.5 and so 4, dLL = 1.2 gives 3.6 and so 4; the height equals the side,
                ' with Dx 10, DxPrimario 100 and units in centimetri.
                .Griglia.L = CInt(2 * dLL * 1.5)
                .Griglia.H = .Griglia.L
                .Griglia.Dx = 10
                .Griglia.DxPrimario = 100
                .Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri
            End With

            ' Layers are named and coloured after overlaps are resolved, so both calls work on the
            ' final set of polygons.
            NominaStrati(pt, True)
            ColoraStrati(pt)

            ' Reversing again restores the wall's original layer order for the caller; the plaster
            ' swap touched only this method's parameters.
            If Not interno Then
                parete.Materiali.Reverse()
            End If

            Return pt
        End Function

    End Class

End Namespace
