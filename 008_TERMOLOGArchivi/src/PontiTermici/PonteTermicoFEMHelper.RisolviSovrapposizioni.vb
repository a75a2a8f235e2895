' Builds two sample thermal-bridge models and reworks a model's polygon list so that overlapping
' polygons become separate, non-overlapping pieces. Semplice and Balcone each fill a new
' PonteTermicoFEM with rectangles, boundary conditions and measuring segments, then return it. The
' RisolviSovrapposizioni overloads replace each overlapping pair with its intersection plus the
' exclusive-or pieces, each piece carrying one of the two originals' properties. Both overloads
' end by calling RimuoviAreeNulle, which drops polygons whose getbaricentro output is zero.
' NominaLineeDiCalcolo separately gives a name to each non-numeric measuring segment that has an
' empty name.
Imports TERMOLOG.Archivi.PontiTermici

Namespace PontiTermici

    Partial Public Class PonteTermicoFEMHelper



        ''' <summary>
        ''' Returns two stacked 3-wide layers, insulation from y 0 to 0.2 under masonry from y 0.2
        ''' to 0.4, with the external face at y = 0 and the internal face at y = 0.4.
        ''' </summary>
        Public Shared Function Semplice() As PonteTermicoFEM

            Dim ponte As New PonteTermicoFEM
            ' Lambda and RSuperficiale are divided by fattore; with fattore = 1 the values stay as
            ' written, for example 0.029 / 1 = 0.029.
            Dim fattore As Double = 1

            Dim sp As New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Isolante termico"
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(3, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(3, 0.2, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2, 0))
            sp.Materiale.Lambda = 0.029 / fattore
            ponte.Poligoni.Add(sp)

            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Muratura"
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 0.2, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(3, 0.2, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(3, 0.4, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 0.4, 0))
            sp.Materiale.Lambda = 230
            ponte.Poligoni.Add(sp)

            ' The first condition covers the whole bottom edge (x 0 to 3, y = 0) at Temperatura 0;
            ' the second covers the top edge at y = 0.4 with Temperatura ventiMetri.
            Dim cc As New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 0, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(3, 0, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25 / fattore
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 0.4, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(3, 0.4, 0)
            cc.Temperatura = ventiMetri
            cc.RSuperficiale = 7.69 / fattore
            cc.Posizione = E_POSIZIONE.Interno
            ponte.CondizioniAlContorno.Add(cc)

            ' The segment runs vertically at x = 1.5 from y -0.5 to 0.5, crossing the external
            ' face, and its calculation line follows that face from x 0 to 3.
            Dim m As New PonteTermicoFEM_SegmentoDiMisura
            m.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            m.PuntoA = New PonteTermicoFEM_Punto(1.5, -0.5)
            m.PuntoB = New PonteTermicoFEM_Punto(1.5, 0.5)
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0))
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(3, 0))
            ponte.SegmentiDiMisura.Add(m)

            ponte.AreaMaxMesh = 0.001

            ' Every polygon gets the same SpezzaLato call on the line y = 0.2 from x 0 to 3, the
            ' one edge the two layers share, so both sides of the interface receive identical
            ' arguments.
            For i As Integer = 0 To ponte.Poligoni.Count - 1
                ponte.Poligoni(i).SpezzaLato(0, 0.2, 3, 0.2, 8000)
            Next

            Return ponte

        End Function

        ''' <summary>
        ''' Returns a slab (x 0 to 2.3, y 1 to 1.15) passing through a wall made of a 0.1 insulation
        ''' strip (x 1 to 1.1) and 0.2 masonry (x 1.1 to 1.3), split into parts below and above the
        ''' slab.
        ''' </summary>
        Public Shared Function Balcone() As PonteTermicoFEM

            Dim ponte As New PonteTermicoFEM

            Dim sp As PonteTermicoFEM_Poligono

            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Solaio"
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 1, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(2.3, 1, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(2.3, 1.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(0, 1.15, 0))
            sp.Materiale.Lambda = 2
            ponte.Poligoni.Add(sp)

            ' The insulation and masonry rectangles stop at y = 1 and start again at y = 1.15, so
            ' they meet the slab edge to edge and do not overlap it.
            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Isolante"
            sp.Punti.Add(New PonteTermicoFEM_Punto(1, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 1, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1, 1, 0))
            sp.Materiale.Lambda = 0.04
            ponte.Poligoni.Add(sp)

            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Isolante"
            sp.Punti.Add(New PonteTermicoFEM_Punto(1, 1.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 1.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 2.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1, 2.15, 0))
            sp.Materiale.Lambda = 0.04
            ponte.Poligoni.Add(sp)

            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Muratura"
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.3, 0, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.3, 1, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 1, 0))
            sp.Materiale.Lambda = 0.82
            ponte.Poligoni.Add(sp)

            sp = New PonteTermicoFEM_Poligono
            sp.Nome = "Strato"
            sp.Materiale.Nome = "Muratura"
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 1.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.3, 1.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.3, 2.15, 0))
            sp.Punti.Add(New PonteTermicoFEM_Punto(1.1, 2.15, 0))
            sp.Materiale.Lambda = 0.82
            ponte.Poligoni.Add(sp)

            ' External conditions, all at Temperatura 0, cover the x = 1 insulation faces, the
            ' slab end at x = 0 and the slab's top and bottom faces from x 0 to 1.
            Dim cc As PonteTermicoFEM_CondizioneAlContorno

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1, 0, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1, 1, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1, 1.15, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1, 2.15, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 1, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(0, 1.15, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 1, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1, 1, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(0, 1.15, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1, 1.15, 0)
            cc.Temperatura = 0
            cc.RSuperficiale = 25
            cc.Posizione = E_POSIZIONE.Esterno
            ponte.CondizioniAlContorno.Add(cc)

            ' Internal conditions, all with Temperatura ventiMetri, cover the x = 1.3 masonry
            ' faces and the slab faces from x 1.3 to 2.3.
            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1.3, 0, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1.3, 1, 0)
            cc.Temperatura = ventiMetri
            cc.RSuperficiale = 7.69
            cc.Posizione = E_POSIZIONE.Interno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1.3, 1.15, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(1.3, 2.15, 0)
            cc.Temperatura = ventiMetri
            cc.RSuperficiale = 7.69
            cc.Posizione = E_POSIZIONE.Interno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1.3, 1, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(2.3, 1, 0)
            cc.Temperatura = ventiMetri
            cc.RSuperficiale = 7.69
            cc.Posizione = E_POSIZIONE.Interno
            ponte.CondizioniAlContorno.Add(cc)

            cc = New PonteTermicoFEM_CondizioneAlContorno
            cc.PuntoA = New PonteTermicoFEM_Punto(1.3, 1.15, 0)
            cc.PuntoB = New PonteTermicoFEM_Punto(2.3, 1.15, 0)
            cc.Temperatura = ventiMetri
            cc.RSuperficiale = 7.69
            cc.Posizione = E_POSIZIONE.Interno
            ponte.CondizioniAlContorno.Add(cc)


            ' The ESTERNO line follows x = 1 over the full height 0 to 2.15, across the slab; the
            ' two INTERNO lines follow x = 1 only over the wall parts, y 0 to 1 and 1.15 to 2.15.
            Dim m As PonteTermicoFEM_SegmentoDiMisura

            m = New PonteTermicoFEM_SegmentoDiMisura
            m.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            m.PuntoA = New PonteTermicoFEM_Punto(0.9, 0.5)
            m.PuntoB = New PonteTermicoFEM_Punto(1.4, 0.5)
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 0))
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 0))
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 2.15))
            ponte.SegmentiDiMisura.Add(m)

            m = New PonteTermicoFEM_SegmentoDiMisura
            m.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            m.PuntoA = New PonteTermicoFEM_Punto(0.9, 0.5)
            m.PuntoB = New PonteTermicoFEM_Punto(1.4, 0.5)
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 0))
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 1))
            ponte.SegmentiDiMisura.Add(m)

            m = New PonteTermicoFEM_SegmentoDiMisura
            m.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            m.PuntoA = New PonteTermicoFEM_Punto(0.9, 0.5)
            m.PuntoB = New PonteTermicoFEM_Punto(1.4, 0.5)
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 1.15))
            m.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(1, 2.15))
            ponte.SegmentiDiMisura.Add(m)

            ponte.AreaMaxMesh = 0.001


            Return ponte

        End Function

        ''' <summary>
        ''' Scans every pair of polygons; when a pair overlaps, both are removed and replaced by the
        ''' overlap region plus the exclusive-or pieces, and the scan restarts just after the
        ''' removed polygon i, so appended pieces are also checked later.
        ''' </summary>
        Public Shared Sub RisolviSovrapposizioni(ByVal ponte As PonteTermicoFEM)

            ' Any runtime error makes execution continue with the next statement, so a failing
            ' geometry call leaves its target variable with its previous value rather than
            ' stopping the method.
            On Error Resume Next

            Dim poli_soprapposti As New List(Of PonteTermicoFEM_Poligono)
            Dim polinuovi As New List(Of PonteTermicoFEM_Poligono)
            Dim baricentro As Double

            Dim pi1, pi2 As WW.Math.Geometry.Polygon2D
            Dim ris As List(Of WW.Math.Geometry.Polygon2D)
            Dim pr1, pr2, pe As List(Of WW.Math.Geometry.Polygon2D)
            pr1 = New List(Of WW.Math.Geometry.Polygon2D)
            pr2 = New List(Of WW.Math.Geometry.Polygon2D)

            Dim controlli_fatti As New List(Of String)
            Dim campione As Double = 0.00000001
            ' A manual index is used because polygons are removed and appended during the scan;
            ' the Do While condition reads Count again on every pass.
            Dim i As Integer = -1
            Do While i < ponte.Poligoni.Count - 1
                i += 1
                ponte.Poligoni(i).getbaricentro(baricentro)
                ' Polygons whose getbaricentro output is exactly zero are not used as the first
                ' member of a pair.
                If baricentro = 0 Then Continue Do
                pi1 = ponte.Poligoni(i).getPoligono(False, False, 4)
                pr1.Clear()
                pr1.Add(pi1)
                For j As Integer = 0 To ponte.Poligoni.Count - 1
                    If i = j Then Continue For
                    If controlli_fatti.Contains(i.ToString + "-" + j.ToString) Then Continue For
                    pi2 = ponte.Poligoni(j).getPoligono(False, False, 4)
                    ' Resetting ris first means a failed GetIntersection call, skipped by Resume
                    ' Next, leaves ris as Nothing and the pair is ignored.
                    ris = Nothing
                    pr2.Clear()
                    pr2.Add(pi2)
                    ris = WW.Math.Geometry.Polygon2D.GetIntersection(pr1, pr2)
                    If Not ris Is Nothing Then
                        ' Only the first intersection piece is used, and it must have at least
                        ' three vertices, so pairs whose result has fewer vertices are left
                        ' untouched.
                        If ris.Count > 0 AndAlso ris(0).Count >= 3 Then
                            Dim matrimanenti As String = ""
                            poli_soprapposti.Add(ponte.Poligoni(i))
                            poli_soprapposti.Add(ponte.Poligoni(j))
                            ' The overlap polygon starts as a clone of polygon i, keeping its
                            ' properties and material, with its points replaced by the
                            ' intersection vertices, each given a new GUID.
                            polinuovi.Add(ponte.Poligoni(i).Clone)
                            polinuovi(polinuovi.Count - 1).Punti.Clear()
                            matrimanenti = ponte.Poligoni(j).Materiale.GUID
                            For v As Integer = 0 To ris(0).Count - 1
                                polinuovi(polinuovi.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(ris(0)(v).X, ris(0)(v).Y))
                                polinuovi(polinuovi.Count - 1).Punti(v).GUID = Guid.NewGuid.ToString
                            Next

                            ' Each exclusive-or piece becomes a clone of i if its centroid lies
                            ' inside pi1, otherwise a clone of j, and the material GUID of each
                            ' piece is collected in l_mat.
                            pe = WW.Math.Geometry.Polygon2D.GetExclusiveOr(pr1, pr2)
                            Dim l_mat As New List(Of String)
                            For k As Integer = 0 To pe.Count - 1
                                Dim bar As WW.Math.Point2D = pe(k).GetCentroid
                                If pi1.IsInside(bar) = True Then
                                    polinuovi.Add(ponte.Poligoni(i).Clone)
                                Else
                                    polinuovi.Add(ponte.Poligoni(j).Clone)
                                End If
                                l_mat.Add(polinuovi(polinuovi.Count - 1).Materiale.GUID)
                                polinuovi(polinuovi.Count - 1).Punti.Clear()
                                For v As Integer = 0 To pe(k).Count - 1
                                    polinuovi(polinuovi.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(pe(k)(v).X, pe(k)(v).Y))
                                    polinuovi(polinuovi.Count - 1).Punti(v).GUID = Guid.NewGuid.ToString
                                Next
                            Next

                            If polinuovi.Count > 0 Then
                                ' If j's material appears on none of the exclusive-or pieces, the
                                ' overlap region takes j's material; otherwise it keeps i's.
                                ' Example: when j lies wholly inside i, every piece is part of i,
                                ' so l_mat lacks j's material and the overlap becomes j's
                                ' material.
                                If l_mat.Contains(matrimanenti) = False Then polinuovi(0).Materiale = ponte.Poligoni(j).Materiale
                                ' Both originals are removed before the new pieces are appended
                                ' with fresh GUIDs, so the pieces end up at the end of the list.
                                For k As Integer = 0 To poli_soprapposti.Count - 1
                                    ponte.Poligoni.Remove(poli_soprapposti(k))
                                Next
                                For k As Integer = 0 To polinuovi.Count - 1
                                    polinuovi(k).GUID = Guid.NewGuid.ToString
                                    ponte.Poligoni.Add(polinuovi(k))
                                Next
                                polinuovi.Clear()
                                poli_soprapposti.Clear()
                                ' Moves i back so that the increment at the top of the loop lands
                                ' on the polygon that followed i. Example: i = 3, j = 1, both
                                ' removed, so the old index 4 becomes 2; i becomes 1 and then 2.
                                ' With j = 5 instead, the old index 4 becomes 3; i becomes 2 and
                                ' then 3.
                                i -= If(j < i, 2, 1)
                                ' The inner loop stops because the indices it was using are no
                                ' longer valid after the list changed.
                                Exit For

                            End If

                        End If

                    End If

                Next

            Loop


            ' Drops any piece, new or old, whose getbaricentro output is zero.
            RimuoviAreeNulle(ponte)

        End Sub


        ''' <summary>
        ''' Applies the same replacement to just the polygons at indices i1 and i2, with no
        ''' getbaricentro check and no loop; after a replacement, the caller's indices no longer
        ''' point to the same polygons.
        ''' </summary>
        Public Shared Sub RisolviSovrapposizioni(ByVal ponte As PonteTermicoFEM, i1 As Integer, i2 As Integer)

            On Error Resume Next
            Dim poli_soprapposti As New List(Of PonteTermicoFEM_Poligono)
            Dim polinuovi As New List(Of PonteTermicoFEM_Poligono)
            Dim controlli_fatti As New List(Of String)
            Dim campione As Double = 0.00000001
            Dim pi1, pi2 As WW.Math.Geometry.Polygon2D
            Dim ris As List(Of WW.Math.Geometry.Polygon2D)
            Dim pr1, pr2, pe As List(Of WW.Math.Geometry.Polygon2D)

            pr1 = New List(Of WW.Math.Geometry.Polygon2D)
            pr2 = New List(Of WW.Math.Geometry.Polygon2D)
            pi1 = ponte.Poligoni(i1).getPoligono(False, False, 4)
            pr1.Add(pi1)
            pi2 = ponte.Poligoni(i2).getPoligono(False, False, 4)
            pr2.Add(pi2)
            ris = WW.Math.Geometry.Polygon2D.GetIntersection(pr1, pr2)
            If Not ris Is Nothing Then
                If ris.Count > 0 AndAlso ris(0).Count >= 3 Then
                    Dim matrimanenti As String = ""
                    poli_soprapposti.Add(ponte.Poligoni(i1))
                    poli_soprapposti.Add(ponte.Poligoni(i2))
                    polinuovi.Add(ponte.Poligoni(i1).Clone)
                    polinuovi(polinuovi.Count - 1).Punti.Clear()
                    matrimanenti = ponte.Poligoni(i2).Materiale.GUID
                    For v As Integer = 0 To ris(0).Count - 1
                        polinuovi(polinuovi.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(ris(0)(v).X, ris(0)(v).Y))
                        polinuovi(polinuovi.Count - 1).Punti(v).GUID = Guid.NewGuid.ToString
                    Next

                    pe = WW.Math.Geometry.Polygon2D.GetExclusiveOr(pr1, pr2)
                    Dim l_mat As New List(Of String)
                    For k As Integer = 0 To pe.Count - 1
                        Dim bar As WW.Math.Point2D = pe(k).GetCentroid
                        If pi1.IsInside(bar) = True Then
                            polinuovi.Add(ponte.Poligoni(i1).Clone)
                        Else
                            polinuovi.Add(ponte.Poligoni(i2).Clone)
                        End If
                        l_mat.Add(polinuovi(polinuovi.Count - 1).Materiale.GUID)
                        polinuovi(polinuovi.Count - 1).Punti.Clear()
                        For v As Integer = 0 To pe(k).Count - 1
                            polinuovi(polinuovi.Count - 1).Punti.Add(New PonteTermicoFEM_Punto(pe(k)(v).X, pe(k)(v).Y))
                            polinuovi(polinuovi.Count - 1).Punti(v).GUID = Guid.NewGuid.ToString
                        Next
                    Next

                    If polinuovi.Count > 0 Then
                        ' The same material rule as in the scanning overload: the overlap takes
                        ' i2's material only if no exclusive-or piece carries it.
                        If l_mat.Contains(matrimanenti) = False Then polinuovi(0).Materiale = ponte.Poligoni(i2).Materiale
                        For k As Integer = 0 To poli_soprapposti.Count - 1
                            ponte.Poligoni.Remove(poli_soprapposti(k))
                        Next
                        For k As Integer = 0 To polinuovi.Count - 1
                            polinuovi(k).GUID = Guid.NewGuid.ToString
                            ponte.Poligoni.Add(polinuovi(k))
                        Next
                    End If

                End If

            End If


            RimuoviAreeNulle(ponte)

        End Sub


        ''' <summary>
        ''' Removes every polygon whose getbaricentro output is exactly zero.
        ''' </summary>
        Public Shared Sub RimuoviAreeNulle(ByVal ponte As PonteTermicoFEM)

            On Error Resume Next
            Dim pol_area_nulla As New List(Of PonteTermicoFEM_Poligono)
            Dim baricentro As Double
            ' Matches are collected first and removed in a second loop, so removal does not shift
            ' the indices of the scanning loop.
            For i As Integer = 0 To ponte.Poligoni.Count - 1
                ponte.Poligoni(i).getbaricentro(baricentro)
                If baricentro = 0 Then pol_area_nulla.Add(ponte.Poligoni(i))
            Next
            For i As Integer = 0 To pol_area_nulla.Count - 1
                ponte.Poligoni.Remove(pol_area_nulla(i))
            Next

        End Sub


        ''' <summary>
        ''' Segments that are Numerico, or that already have a name, keep their current state; each
        ''' other segment gets the name returned by ponte.getNomeLineaDiCalcolo, in list order.
        ''' </summary>
        Public Shared Sub NominaLineeDiCalcolo(ByVal ponte As PonteTermicoFEM)

            On Error Resume Next
            Dim seg As PonteTermicoFEM_SegmentoDiMisura

            For i As Integer = 0 To ponte.SegmentiDiMisura.Count - 1
                seg = ponte.SegmentiDiMisura(i)
                If seg.Numerico Then Continue For
                If seg.Nome = "" Then
                    seg.Nome = ponte.getNomeLineaDiCalcolo("")
                End If
            Next

        End Sub

    End Class

End Namespace
