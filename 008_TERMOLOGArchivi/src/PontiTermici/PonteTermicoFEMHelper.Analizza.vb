' Validates a finite-element thermal bridge model before calculation and collects messages in a
' list. It also provides helpers that place dimension lines around the model, list its distinct
' materials and strip layers from an opaque structure. Analizza works through each polygon in
' turn. It removes repeated and collinear points, measures the shortest edge, checks the material,
' tests overlap against every other polygon and estimates the triangle count from AreaMaxMesh. It
' then checks boundary conditions, measuring segments and calculation lines. Every routine runs
' under On Error Resume Next, so a failing statement is skipped and execution continues with the
' next one.
Imports System.Math
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry

Namespace PontiTermici

    Partial Public Class PonteTermicoFEMHelper


#Region "Generali"
        ''' <summary>
        ''' The result is False only for blocking problems: no polygons, no material, lambda not
        ''' above zero, overlaps, too many triangles, fewer than two boundary conditions, or
        ''' calculation-line errors. Other findings only add a message, so errori can be non-empty
        ''' while the result is True. errori is always replaced by a new list, and most messages
        ''' carry the polygon index and a numeric tag after pipe separators.
        ''' </summary>
        Public Shared Function Analizza(ponte As PonteTermicoFEM, ByRef errori As List(Of String)) As Boolean
            On Error Resume Next
            Analizza = True
            errori = New List(Of String)
            ' With no polygons nothing else can be checked, so this returns at once.
            If ponte.Poligoni.Count = 0 Then
                Analizza = False
                errori.Add(My.Resources.Nessuno_strato_di_materiale_pr)
                Return False
            End If

            'se il codice materiale è vuoto lo recupero!
            For i As Integer = 0 To ponte.Poligoni.Count - 1
                ' A single empty Codice triggers one NominaStrati call for the whole model, and
                ' the scan then stops.
                If ponte.Poligoni(i).Codice = "" Then
                    NominaStrati(ponte, False)
                    Exit For
                End If
            Next
            Dim nTriangoli As Integer
            ' Despite its name, areaMinima holds the shortest edge length of the current polygon.
            ' areaMinimaGlobale keeps the smallest of these over the polygons that survive
            ' cleanup, and the end of the function uses it to derive AreaMaxMesh.
            Dim areaMinima As Double = Double.MaxValue
            Dim areaMinimaGlobale As Double = Double.MaxValue
            Dim distanzaMinima As Double
            Dim area1 As Double
            Dim areaSuggerita As Double
            Dim vx As Double
            Dim vy As Double
            Dim v1x As Double
            Dim v1y As Double
            Dim baricentro As Double
            Dim poli1 As List(Of Polygon2D)
            Dim poliA As New List(Of Polygon2D)
            Dim poliB As New List(Of Polygon2D)
            ' Holds "j-i" keys so that the pair (j, i) is not intersected again when the outer
            ' loop reaches j.
            Dim coppie As New List(Of String)
            Dim lista As New List(Of PonteTermicoFEM_Punto)
            ' Polygons collected here are removed only after the loop, so the indices written into
            ' messages and pair keys keep matching the original order.
            Dim listaPoli As New List(Of PonteTermicoFEM_Poligono)
            For i As Integer = 0 To ponte.Poligoni.Count - 1
                'puliamo i punti doppi
                ponte.Poligoni(i).getbaricentro(baricentro)
                ' An exact zero from getbaricentro queues the polygon for removal and skips all
                ' its checks. Any other value not above 1e-7, negatives included, only adds a
                ' message and processing continues.
                If baricentro = 0 Then
                    listaPoli.Add(ponte.Poligoni(i))
                    Continue For
                ElseIf baricentro <= 0.0000001 Then
                    'poligono di area nullo! Il codice ha un alg basato su aree!
                    errori.Add(String.Format(My.Resources._Lo_strato_0_di_materiale_ha_a & i.ToString(), ponte.Poligoni(i).Codice, ponte.Poligoni(i).Materiale.Nome))
                End If

                ' A clone of the first point is appended to close the ring, so the pairwise loops
                ' below also test the edge from the last point back to the first. It is removed
                ' again before the polygon is rebuilt.
                ponte.Poligoni(i).Punti.Add(ponte.Poligoni(i).Punti(0).Clone)

                lista.Clear()
                ' Point k is flagged when the next point lies within 0.0001. For example, with
                ' (0,0), (0,0.00005) and (1,0), the first point is flagged. Flagged points are
                ' removed after the scan so the indices stay stable while it runs.
                For k As Integer = 0 To ponte.Poligoni(i).Punti.Count - 2
                    With ponte.Poligoni(i)
                        distanzaMinima = Pow(.Punti(k).x - .Punti(k + 1).x, 2)
                        distanzaMinima += Pow(.Punti(k).y - .Punti(k + 1).y, 2)
                        distanzaMinima = Sqrt(distanzaMinima)
                        If Abs(distanzaMinima) < 0.0001 Then
                            lista.Add(.Punti(k))
                        End If
                    End With
                Next
                For k As Integer = 0 To lista.Count - 1
                    ponte.Poligoni(i).Punti.Remove(lista(k))
                Next
                'faccio pulizia di punti allineati
                lista.Clear()
                ' Point k is flagged when its incoming edge is shorter than 0.002 and the unit
                ' vectors of the incoming and outgoing edges match within 0.0001 per component.
                ' Example: with (0,0), (0.001,0) and (1,0), the incoming length is 0.001 and both
                ' directions are (1,0), so (0.001,0) is removed. Collinear points after longer
                ' incoming edges are kept. The k > 0 guard keeps the first point from using a
                ' length left over from the previous loop.
                For k As Integer = 0 To ponte.Poligoni(i).Punti.Count - 2
                    With ponte.Poligoni(i)
                        If k > 0 Then
                            vx = .Punti(k).x - .Punti(k - 1).x
                            vy = .Punti(k).y - .Punti(k - 1).y
                            distanzaMinima = Pow(vx, 2)
                            distanzaMinima += Pow(vy, 2)
                            distanzaMinima = Sqrt(distanzaMinima)
                        End If
                        v1x = .Punti(k + 1).x - .Punti(k).x
                        v1y = .Punti(k + 1).y - .Punti(k).y

                        area1 = Pow(v1x, 2)
                        area1 += Pow(v1y, 2)
                        area1 = Sqrt(area1)

                        If distanzaMinima < 0.002 AndAlso k > 0 Then
                            If area1 > 0 AndAlso distanzaMinima > 0 Then

                                v1x = v1x / area1
                                v1y = v1y / area1
                                vx = vx / distanzaMinima
                                vy = vy / distanzaMinima

                                If Abs(v1x - vx) < 0.0001 AndAlso Abs(v1y - vy) < 0.0001 Then
                                    lista.Add(.Punti(k))
                                End If
                            End If
                        End If
                    End With
                Next
                For k As Integer = 0 To lista.Count - 1
                    ponte.Poligoni(i).Punti.Remove(lista(k))
                Next
                ' The shortest edge is recomputed after cleanup, still with the closing clone
                ' present, so the closing edge is included.
                areaMinima = Double.MaxValue
                Dim distanzaMinimapPoli As Double
                For k As Integer = 0 To ponte.Poligoni(i).Punti.Count - 2
                    With ponte.Poligoni(i)
                        distanzaMinimapPoli = Pow(.Punti(k).x - .Punti(k + 1).x, 2)
                        distanzaMinimapPoli += Pow(.Punti(k).y - .Punti(k + 1).y, 2)
                        distanzaMinimapPoli = Sqrt(distanzaMinimapPoli)
                    End With
                    areaMinima = Min(distanzaMinimapPoli, areaMinima)
                Next
                ' The closing clone is dropped before the second getbaricentro call and before
                ' getPoligono, so the polygon returns to its open form.
                ponte.Poligoni(i).Punti.RemoveAt(ponte.Poligoni(i).Punti.Count - 1)
                ' The polygon is checked again after cleanup. One that now gives exactly zero is
                ' queued for removal and left out of every further check.
                ponte.Poligoni(i).getbaricentro(baricentro)
                If baricentro = 0 Then
                    listaPoli.Add(ponte.Poligoni(i))
                    Continue For
                End If

                areaMinimaGlobale = Min(areaMinimaGlobale, areaMinima)
                ' A short edge only adds a message and does not change the result.
                If areaMinima < 0.002 Then
                    errori.Add(String.Format(My.Resources.Lo_strato_0_di_materiale_ha_un & i.ToString & "|1", ponte.Poligoni(i).Nome + " " + ponte.Poligoni(i).Codice, ponte.Poligoni(i).Materiale.Nome))
                End If

                If ponte.Poligoni(i).Materiale Is Nothing Then
                    Analizza = False
                    errori.Add(My.Resources.Uno_strato_non_ha_un_materiale + i.ToString + "|3")
                Else
                    ' A lambda of zero or below blocks the calculation, while a value above 200
                    ' only adds a message.
                    If ponte.Poligoni(i).Materiale.Lambda <= 0 Then
                        Analizza = False
                        errori.Add(String.Format(My.Resources.Lo_strato_0_non_ha_un_valore_v & i.ToString & "|3", ponte.Poligoni(i).Codice))
                    End If
                    If ponte.Poligoni(i).Materiale.Lambda > 200 Then
                        errori.Add(String.Format(My.Resources._Lo_strato_0_ha_un_valore_di_c & i.ToString & "|4", ponte.Poligoni(i).Codice))
                    End If
                End If

                Dim p1 As Polygon2D = ponte.Poligoni(i).getPoligono(False, True, 8)
                poliA.Clear()
                poliA.Add(p1)

                ' Each unordered pair is tested once. For example, when i = 0 and j = 2 the key
                ' "2-0" is stored, so when i = 2 the pair with j = 0 is skipped. An overlap counts
                ' only when the first intersection polygon has an area above 1e-5.
                For j As Integer = 0 To ponte.Poligoni.Count - 1
                    If i = j Then Continue For
                    If coppie.Contains(i.ToString + "-" + j.ToString) Then Continue For
                    Dim p2 As Polygon2D = ponte.Poligoni(j).getPoligono(False, True, 8)
                    ' Resetting to Nothing means that a failing GetIntersection under Resume Next
                    ' leaves no result from the previous pair behind.
                    poli1 = Nothing
                    poliB.Clear()
                    poliB.Add(p2)
                    poli1 = Polygon2D.GetIntersection(poliA, poliB, 0.0000001)
                    If poli1 IsNot Nothing AndAlso poli1.Count > 0 Then
                        If Abs(poli1(0).GetArea()) > 0.00001 Then
                            Analizza = False
                            errori.Add(String.Format(My.Resources.Lo_strato_0_si_sovrappone_allo & i.ToString & "-" & j.ToString & "|5", ponte.Poligoni(i).Codice, ponte.Poligoni(j).Codice))
                        End If
                    End If
                    coppie.Add(j.ToString + "-" + i.ToString)
                Next
                ' The estimate divides the polygon area by AreaMaxMesh and rounds with CInt. For
                ' example, 0.5 m² with an AreaMaxMesh of 0.001 gives 500 triangles.
                nTriangoli = CInt(Abs(ponte.Poligoni(i).getPoligono(False, False, 4).GetArea()) / ponte.AreaMaxMesh) 'nel poligono senza adduttanza!
                ' An nTriangoliMax of zero or below disables this limit. The suggested area is ten
                ' times the square of this polygon's shortest edge, so an edge of 0.05 suggests
                ' 0.025.
                If ponte.nTriangoliMax > 0 AndAlso nTriangoli > ponte.nTriangoliMax Then
                    Analizza = False
                    areaSuggerita = 10 * areaMinima ^ 2
                    errori.Add(String.Format("Lo strato {0} richiede più di {1} triangoli per il calcolo. Diminuisci l'area massima della mesh, ad esempio al valore {2} m²|" & i.ToString() & "|8", ponte.Poligoni(i).Codice, ponte.nTriangoliMax.ToString("N0"), areaSuggerita.ToString("N2")))
                End If
            Next
            ' Removal happens here and not inside the loop, so the loop index i and the pair keys
            ' refer to the same polygons throughout.
            For i As Integer = 0 To listaPoli.Count - 1
                ponte.Poligoni.Remove(listaPoli(i))
            Next
            ' Fewer than two conditions is blocking. The interior and exterior temperature checks
            ' that follow only add messages.
            If ponte.CondizioniAlContorno.Count < 2 Then
                Analizza = False
                errori.Add(My.Resources.Mancano_le_condizioni_al_conto)
            End If
            Dim setCIInt As Boolean
            Dim setCIEst As Boolean
            For i As Integer = 0 To ponte.CondizioniAlContorno.Count - 1
                If ponte.CondizioniAlContorno(i).Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA Then
                    If ponte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Interno Then setCIInt = True
                    If ponte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Esterno Then setCIEst = True
                End If
            Next
            If setCIInt = False Or setCIEst = False Then
                If setCIInt = False Then errori.Add(My.Resources.Mancano_le_condizioni_al_conto0)
                If setCIEst = False Then errori.Add(My.Resources.Mancano_le_condizioni_al_conto1)
            End If
            ' Missing measuring segments, or a missing interior or exterior type, only add
            ' messages. The Replace call adds a tag after the "-1" marker in the resource text.
            If ponte.SegmentiDiMisura.Count = 0 Then

                errori.Add(My.Resources._Mancano_le_informazioni_neces.Replace("-1", "-1|7"))

            Else

                setCIInt = False
                setCIEst = False
                For i As Integer = 0 To ponte.SegmentiDiMisura.Count - 1
                    If ponte.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO Then setCIInt = True
                    If ponte.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO Then setCIEst = True
                Next
                If setCIInt = False Or setCIEst = False Then
                    If setCIInt = False Then errori.Add(My.Resources._Mancano_le_informazioni_per_c)
                    If setCIEst = False Then errori.Add(My.Resources._Mancano_le_informazioni_per_c0)
                End If
            End If
            ' Any message from TestaLineeDiCalcolo makes the result False.
            Dim erroriLinee As List(Of String) = ponte.TestaLineeDiCalcolo()
            If erroriLinee.Count > 0 Then
                Analizza = False
                errori.AddRange(erroriLinee.ToArray)
            End If
            If ponte.AreaMaxMesh <= 0 Then
                If areaMinimaGlobale <> Double.MaxValue Then
                    ' This runs only when the mesh area is not positive. It uses ten times the
                    ' square of the shortest edge over all layers; for example, a 0.01 m edge gives 10 × 0.0001 =
                    ' 0.001 m².
                    ponte.AreaMaxMesh = 10 * areaMinimaGlobale ^ 2
                End If
            End If
        End Function

        ''' <summary>
        ''' Adds dimension lines along the left and bottom sides of the model bounding box. The
        ''' minimum and maximum coordinates of every polygon's box are gathered, thinned with
        ''' lcutoff, and joined by one Quota between each pair of consecutive values. PuntoC sits
        ''' spostaQuote outside the box. Existing entries in ponte.Quote are kept and the new ones
        ''' are appended.
        ''' </summary>
        Public Shared Sub QuotaPonte(ponte As PonteTermicoFEM, lcutoff As Double, spostaQuote As Double)
            On Error Resume Next
            ' A cutoff of zero or below is replaced by RsiAscendente.
            If lcutoff <= 0 Then lcutoff = RsiAscendente
            ' The SortedList acts as a sorted set with key equal to value. The ContainsKey checks
            ' prevent the exception a duplicate key would raise.
            Dim xPtiQuota As New SortedList(Of Double, Double)
            Dim yPtiQuota As New SortedList(Of Double, Double)
            Dim minX As Double, maxX As Double, minY As Double, maxY As Double
            Dim lx, ly As List(Of Double)

            For i As Integer = 0 To ponte.Poligoni.Count - 1
                ponte.Poligoni(i).getBoundingBox(minX, maxX, minY, maxY)
                If Not xPtiQuota.ContainsKey(minX) Then xPtiQuota.Add(minX, minX)
                If Not xPtiQuota.ContainsKey(maxX) Then xPtiQuota.Add(maxX, maxX)
                If Not yPtiQuota.ContainsKey(minY) Then yPtiQuota.Add(minY, minY)
                If Not yPtiQuota.ContainsKey(maxY) Then yPtiQuota.Add(maxY, maxY)

            Next

            lx = New List(Of Double)
            ly = New List(Of Double)
            For Each elm As KeyValuePair(Of Double, Double) In xPtiQuota
                lx.Add(elm.Value)
            Next
            For Each elm As KeyValuePair(Of Double, Double) In yPtiQuota
                ly.Add(elm.Value)
            Next
            Dim fatto As Boolean


            Dim xPtiQuotaClone As New SortedList(Of Double, Double)
            Dim yPtiQuotaClone As New SortedList(Of Double, Double)

            ponte.getBoundingBox(minX, maxX, minY, maxY)

            Dim xprec As Double
            Dim yprec As Double
            Dim pc As Double

            ' Thinning runs from both ends toward the centre of the model box. Values below pc are
            ' scanned upward from the smallest, and values above pc downward from the largest. A
            ' value exactly equal to pc is skipped by both loops.
            pc = (maxX + minX) / 2
            For i As Integer = 0 To lx.Count - 1
                If lx(i) >= pc Then Exit For
                ' A coordinate is kept only if it lies at least lcutoff from the previously
                ' kept one. With 0, 0.05, 0.12 and a cutoff of
                ' 0.1, 0 and 0.12 survive.
                If fatto And Abs(xprec - lx(i)) >= lcutoff Then
                    xPtiQuotaClone.Add(lx(i), lx(i))
                    xprec = lx(i)
                ElseIf Not fatto Then
                    xPtiQuotaClone.Add(lx(i), lx(i))
                    xprec = lx(i)
                End If
                fatto = True
            Next
            ' The reset lets the largest coordinate always be kept, and xprec then follows the
            ' downward scan.
            fatto = False
            For i As Integer = lx.Count - 1 To 0 Step -1
                If lx(i) <= pc Then Exit For
                If fatto And Abs(xprec - lx(i)) >= lcutoff Then
                    xPtiQuotaClone.Add(lx(i), lx(i))
                    xprec = lx(i)
                ElseIf Not fatto Then
                    xPtiQuotaClone.Add(lx(i), lx(i))
                    xprec = lx(i)
                End If
                fatto = True
            Next

            pc = (maxY + minY) / 2
            For i As Integer = 0 To ly.Count - 1
                If ly(i) >= pc Then Exit For
                If fatto And Abs(yprec - ly(i)) >= lcutoff Then
                    yPtiQuotaClone.Add(ly(i), ly(i))
                    yprec = ly(i)
                ElseIf Not fatto Then
                    yPtiQuotaClone.Add(ly(i), ly(i))
                    yprec = ly(i)
                End If
                fatto = True
            Next
            fatto = False
            For i As Integer = ly.Count - 1 To 0 Step -1
                If ly(i) <= pc Then Exit For
                If fatto And Abs(yprec - ly(i)) >= lcutoff Then
                    yPtiQuotaClone.Add(ly(i), ly(i))
                    yprec = ly(i)
                ElseIf Not fatto Then
                    yPtiQuotaClone.Add(ly(i), ly(i))
                    yprec = ly(i)
                End If
                fatto = True
            Next
            ' From here on, only the thinned coordinates are used.
            xPtiQuota = xPtiQuotaClone
            yPtiQuota = yPtiQuotaClone

            ' The model's own extremes are added if missing, so the dimension chain always spans
            ' the full box.
            ponte.getBoundingBox(minX, maxX, minY, maxY)
            If Not xPtiQuota.ContainsKey(minX) Then xPtiQuota.Add(minX, minX)
            If Not xPtiQuota.ContainsKey(maxX) Then xPtiQuota.Add(maxX, maxX)
            If Not yPtiQuota.ContainsKey(minY) Then yPtiQuota.Add(minY, minY)
            If Not yPtiQuota.ContainsKey(maxY) Then yPtiQuota.Add(maxY, maxY)

            fatto = False
            Dim p1 As PonteTermicoFEM_Punto
            Dim p2 As PonteTermicoFEM_Punto
            Dim qu As PonteTermicoFEM_Quota

            ' Each pair of consecutive y values gives a vertical dimension at minX. For example,
            ' the values 0, 0.3 and 1 give the spans 0–0.3 and 0.3–1, with labels at x = minX −
            ' spostaQuote and y = 0.15 and 0.65.
            For Each elm As KeyValuePair(Of Double, Double) In yPtiQuota
                If fatto Then
                    qu = New PonteTermicoFEM_Quota
                    p1 = New PonteTermicoFEM_Punto(minX, yprec)
                    p2 = New PonteTermicoFEM_Punto(minX, elm.Value)
                    qu.PuntoA = p1
                    qu.PuntoB = p2
                    qu.PuntoC = New PonteTermicoFEM_Punto(minX - spostaQuote, (yprec + elm.Value) / 2)
                    ponte.Quote.Add(qu)
                End If
                yprec = elm.Value
                fatto = True
            Next
            ' The reset makes the first x value only set xprec, so n values give n − 1 dimensions.
            fatto = False
            For Each elm As KeyValuePair(Of Double, Double) In xPtiQuota
                If fatto Then
                    qu = New PonteTermicoFEM_Quota
                    p1 = New PonteTermicoFEM_Punto(xprec, minY)
                    p2 = New PonteTermicoFEM_Punto(elm.Value, minY)
                    qu.PuntoA = p1
                    qu.PuntoB = p2
                    qu.PuntoC = New PonteTermicoFEM_Punto((xprec + elm.Value) / 2, minY - spostaQuote)
                    ponte.Quote.Add(qu)
                End If
                xprec = elm.Value
                fatto = True
            Next

        End Sub

        ''' <summary>
        ''' Returns clones of the materials in order of first appearance, one per Id. Polygons that
        ''' share an Id contribute only the first material found.
        ''' </summary>
        Public Shared Function GetElencoMateriali(ponte As PonteTermicoFEM) As List(Of Materiale)
            On Error Resume Next
            Dim listaConfMat As New List(Of Integer)
            Dim idMat As Integer
            GetElencoMateriali = New List(Of Materiale)
            For i As Integer = 0 To ponte.Poligoni.Count - 1
                idMat = ponte.Poligoni(i).Materiale.Id
                If listaConfMat.Contains(idMat) Then Continue For
                listaConfMat.Add(idMat)
                GetElencoMateriali.Add(ponte.Poligoni(i).Materiale.Clone)
            Next
        End Function

        ''' <summary>
        ''' Reads an options string split on "|". Fields 0 and 1 enable and set a thickness
        ''' threshold, and fields 2 and 3 are read into maxLambda. Layers of Tipo 0 are removed only
        ''' when rimuoviAdduttanze is True. Other layers are removed when the threshold is enabled
        ''' and their Spessore is at or below it, with the text converted implicitly to Double.
        ''' </summary>
        Public Shared Sub PulisciStruttura(ByRef struttura As Opaca, Optional rimuoviAdduttanze As Boolean = False)
            On Error Resume Next
            Dim parametroPulizia As String() = Programma.Get_WizardPonteOpzioniFEM().Split("|"c)
            Dim spessore As Double
            Dim maxSpessori As New List(Of Materiale)
            Dim usaMaxSpessore As Boolean
            If parametroPulizia(0) = "1" Then spessore = parametroPulizia(1) : usaMaxSpessore = True
            Dim maxLambda As Double
            Dim usaMaxLambda As Boolean
            If parametroPulizia(2) = "1" Then maxLambda = parametroPulizia(3) : usaMaxLambda = True

            For stratoCorrente As Integer = 0 To struttura.Materiali.Count - 1
                If struttura.Materiali(stratoCorrente).Tipo = 0 Then

                    If rimuoviAdduttanze Then
                        maxSpessori.Add(struttura.Materiali(stratoCorrente))
                    End If
                Else
                    If usaMaxSpessore = True AndAlso struttura.Materiali(stratoCorrente).Spessore <= spessore Then

                        maxSpessori.Add(struttura.Materiali(stratoCorrente))
                    End If
                End If
            Next
            ' Layers are removed after the scan, so the index loop above never sees the list
            ' shrink.
            For i As Integer = 0 To maxSpessori.Count - 1
                struttura.Materiali.Remove(maxSpessori(i))
            Next
        End Sub

#End Region
    End Class
End Namespace
