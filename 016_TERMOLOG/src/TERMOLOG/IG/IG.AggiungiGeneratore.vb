' Builds snap data from the walls of the current level and adds elements to the drawing: plant
' items, section planes, and layer visibility changes. Snap_calcolaIntersezioniFraiMuri fills
' pPuntiOggetti with wall side corners and side-to-side intersections. When asked, it then cuts
' each wall side at those points into pSegmentiMuri. The three Aggiungi_Impianto_* methods share
' one sequence: push an undo state, create the object, load its defaults from the database, set
' its drawing instance, and add it to pImpianto.collOggetti. They then renumber codes, raise the
' add event, apply the rotation, recalculate connections and show the properties panel. The layer
' methods create the layer control only once and reload it after visibility changes.
Imports Bralerex.XCAD2D.D2D
Imports TERMOLOG.Archivi
Imports WW.Math
Imports devDept.Eyeshot
Imports Syncfusion.Windows.Forms.Tools
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.IG.XViewer._2D
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports WW.Cad.Base
Imports WW.Math.Interpolation
Imports Newtonsoft.Json
Imports TERMOLOG.Archivi.ClImpianto_WMF

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Every wall has two sides, A1→A2 and B1→B2. Each unlocked wall side is tested against both
    ''' sides of every other unlocked wall, and each crossing point found is appended to
    ''' pPuntiOggetti. When anchesegmenti is True, the four corners of each wall are also added as
    ''' snap points, and pSegmentiMuri is rebuilt afterwards from the collected points.
    ''' </summary>
    Private Sub Snap_calcolaIntersezioniFraiMuri(Optional ByVal anchesegmenti As Boolean = False)

        ' On Error Resume Next

        Dim xiout(10), niout(10) As Double
        Dim ptA1, ptA2, ptB1, ptB2, ptIntersezione As WW.Math.Point2D

        Dim ptc1, ptc2, ptd1, ptd2 As WW.Math.Point2D
        Dim idx1, idx2 As Integer

        Dim Struttura1, Struttura2 As Archivi.ElementiGrafici.Struttura

        ' These dictionaries are caches keyed by structure index, so GetVertex is called at most
        ' once per wall. Whichever loop meets a wall first stores its corners and its two side
        ' segments.
        Dim dicA1, dicA2, dicB1, dicB2 As New Dictionary(Of Integer, WW.Math.Point2D)
        Dim dicSegm1, dicSegm2 As New Dictionary(Of Integer, WW.Math.Geometry.Segment2D)
        Dim SegmA1, SegmA2, SegmB1, SegmB2 As WW.Math.Geometry.Segment2D

        Dim contatore As Integer
        Dim idx1str, idx2str As Integer

        ' The dictionaries of the current level are built first, so that ListaMURI holds the wall
        ' indices that both loops walk.
        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.CreaDizionari(False)

        For Each idx1str In pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.ListaMURI

            idx1 = idx1str
            Struttura1 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(idx1)

            ' Locked walls give no corners or intersections, and they do not advance contatore
            ' either.
            If Struttura1.Grafica.Bloccato Then
                Continue For
            End If


            ' The wall may already be cached from an earlier pass, either as an outer or as an
            ' inner wall.
            If dicA1.ContainsKey(idx1) Then
                ptA1 = dicA1.Item(idx1)
                ptA2 = dicA2.Item(idx1)
                ptB1 = dicB1.Item(idx1)
                ptB2 = dicB2.Item(idx1)
                SegmA1 = dicSegm1.Item(idx1)
                SegmA2 = dicSegm2.Item(idx1)

            Else
                Struttura1.GetVertex(ptA1, ptA2, ptB1, ptB2)
                dicA1.Add(idx1, ptA1)
                dicA2.Add(idx1, ptA2)
                dicB1.Add(idx1, ptB1)
                dicB2.Add(idx1, ptB2)

                SegmA1 = New WW.Math.Geometry.Segment2D(ptA1, ptA2)
                SegmA2 = New WW.Math.Geometry.Segment2D(ptB1, ptB2)
                dicSegm1.Add(idx1, SegmA1)
                dicSegm2.Add(idx1, SegmA2)

            End If


            If anchesegmenti Then
                pPuntiOggetti.Add(New PointF(ptA1.X, ptA1.Y))
                pPuntiOggetti.Add(New PointF(ptA2.X, ptA2.Y))
                pPuntiOggetti.Add(New PointF(ptB1.X, ptB1.Y))
                pPuntiOggetti.Add(New PointF(ptB2.X, ptB2.Y))
            End If

            ' The inner loop starts at the position counted by contatore, so most pairs are not
            ' tested twice in both orders.
            For idx2str = contatore To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.ListaMURI.Count - 1

                idx2 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.ListaMURI(idx2str)
                ' A wall is never intersected with itself.
                If idx1 = idx2 Then Continue For

                Struttura2 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(idx2)
                If Struttura2.Grafica.Bloccato Then
                    Continue For
                End If

                ' If the wall comes from the cache, SegmB1 and SegmB2 are not set here. For that
                ' reason, each intersection branch below reloads them from dicSegm1 or dicSegm2.
                If dicA1.ContainsKey(idx2) Then
                    ptc1 = dicA1.Item(idx2)
                    ptc2 = dicA2.Item(idx2)
                    ptd1 = dicB1.Item(idx2)
                    ptd2 = dicB2.Item(idx2)

                Else
                    Struttura2.GetVertex(ptc1, ptc2, ptd1, ptd2)
                    dicA1.Add(idx2, ptc1)
                    dicA2.Add(idx2, ptc2)
                    dicB1.Add(idx2, ptd1)
                    dicB2.Add(idx2, ptd2)

                    SegmB1 = New WW.Math.Geometry.Segment2D(ptc1, ptc2)
                    SegmB2 = New WW.Math.Geometry.Segment2D(ptd1, ptd2)

                    dicSegm1.Add(idx2, SegmB1)
                    dicSegm2.Add(idx2, SegmB2)


                End If

                ' This is a quick rejection test. If both ends of side c lie strictly to one side
                ' of side A in X, or strictly to one side in Y, the two cannot cross and the empty
                ' branches skip them. Example: A runs from x=0 to x=5 and c from x=6 to x=9, so
                ' the first test matches and GetIntersectionParameters is never called.
                If (ptc1.X > ptA1.X AndAlso ptc1.X > ptA2.X AndAlso ptc2.X > ptA1.X AndAlso ptc2.X > ptA2.X) OrElse
         (ptc1.X < ptA1.X AndAlso ptc1.X < ptA2.X AndAlso ptc2.X < ptA1.X AndAlso ptc2.X < ptA2.X) Then
                ElseIf (ptc1.Y > ptA1.Y AndAlso ptc1.Y > ptA2.Y AndAlso ptc2.Y > ptA1.Y AndAlso ptc2.Y > ptA2.Y) OrElse
         (ptc1.Y < ptA1.Y AndAlso ptc1.Y < ptA2.Y AndAlso ptc2.Y < ptA1.Y AndAlso ptc2.Y < ptA2.Y) Then
                Else

                    SegmB1 = dicSegm1.Item(idx2)
                    ' The first parameter is the position along SegmA1. Start + xiout(0)*Delta
                    ' turns it into the point, so 0.5 gives the midpoint of the side.
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(SegmA1, SegmB1, xiout, niout) Then
                        ptIntersezione = SegmA1.Start + xiout(0) * SegmA1.GetDelta
                        pPuntiOggetti.Add(New PointF(ptIntersezione.X, ptIntersezione.Y))
                    End If
                End If

                ' This is the same rejection test and intersection, for side A against the other
                ' wall's side B.
                If (ptd1.X > ptA1.X AndAlso ptd1.X > ptA2.X AndAlso ptd2.X > ptA1.X AndAlso ptd2.X > ptA2.X) OrElse
         (ptd1.X < ptA1.X AndAlso ptd1.X < ptA2.X AndAlso ptd2.X < ptA1.X AndAlso ptd2.X < ptA2.X) Then
                ElseIf (ptd1.Y > ptA1.Y AndAlso ptd1.Y > ptA2.Y AndAlso ptd2.Y > ptA1.Y AndAlso ptd2.Y > ptA2.Y) OrElse
         (ptd1.Y < ptA1.Y AndAlso ptd1.Y < ptA2.Y AndAlso ptd2.Y < ptA1.Y AndAlso ptd2.Y < ptA2.Y) Then
                Else

                    SegmB2 = dicSegm2.Item(idx2)
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(SegmA1, SegmB2, xiout, niout) Then
                        ptIntersezione = SegmA1.Start + xiout(0) * SegmA1.GetDelta
                        pPuntiOggetti.Add(New PointF(ptIntersezione.X, ptIntersezione.Y))
                    End If
                End If

                ' This is the same test, for side B of the current wall against side A of the
                ' other wall. The parameter now measures along SegmA2.
                If (ptc1.X > ptB1.X AndAlso ptc1.X > ptB2.X AndAlso ptc2.X > ptB1.X AndAlso ptc2.X > ptB2.X) OrElse
         (ptc1.X < ptB1.X AndAlso ptc1.X < ptB2.X AndAlso ptc2.X < ptB1.X AndAlso ptc2.X < ptB2.X) Then
                ElseIf (ptc1.Y > ptB1.Y AndAlso ptc1.Y > ptB2.Y AndAlso ptc2.Y > ptB1.Y AndAlso ptc2.Y > ptB2.Y) OrElse
         (ptc1.Y < ptB1.Y AndAlso ptc1.Y < ptB2.Y AndAlso ptc2.Y < ptB1.Y AndAlso ptc2.Y < ptB2.Y) Then
                Else

                    SegmB1 = dicSegm1.Item(idx2)
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(SegmA2, SegmB1, xiout, niout) Then
                        ptIntersezione = SegmA2.Start + xiout(0) * SegmA2.GetDelta
                        pPuntiOggetti.Add(New PointF(ptIntersezione.X, ptIntersezione.Y))
                    End If
                End If
                ' This is the same test for side B against side B, completing the four side pairs
                ' of this wall pair.
                If (ptd1.X > ptB1.X AndAlso ptd1.X > ptB2.X AndAlso ptd2.X > ptB1.X AndAlso ptd2.X > ptB2.X) OrElse
         (ptd1.X < ptB1.X AndAlso ptd1.X < ptB2.X AndAlso ptd2.X < ptB1.X AndAlso ptd2.X < ptB2.X) Then
                ElseIf (ptd1.Y > ptB1.Y AndAlso ptd1.Y > ptB2.Y AndAlso ptd2.Y > ptB1.Y AndAlso ptd2.Y > ptB2.Y) OrElse
         (ptd1.Y < ptB1.Y AndAlso ptd1.Y < ptB2.Y AndAlso ptd2.Y < ptB1.Y AndAlso ptd2.Y < ptB2.Y) Then
                Else

                    SegmB2 = dicSegm2.Item(idx2)
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(SegmA2, SegmB2, xiout, niout) Then
                        ptIntersezione = SegmA2.Start + xiout(0) * SegmA2.GetDelta
                        pPuntiOggetti.Add(New PointF(ptIntersezione.X, ptIntersezione.Y))
                    End If
                End If


            Next idx2str

            ' The counter moves the next inner loop's starting position one entry forward.
            contatore += 1

        Next idx1str

        ' Without anchesegmenti, only the intersection points are produced, and pSegmentiMuri is
        ' left as it was.
        If anchesegmenti = False Then Exit Sub

        ' pSegmentiMuri is rebuilt from scratch. This pass walks every structure of the level, not
        ' just ListaMURI, and it does not skip locked ones.
        pSegmentiMuri = New List(Of WW.Math.Geometry.Segment2D)
        For idx1 = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            Struttura1 = [pEdificio].Livelli(Livelli_LivelloCorrente).Strutture(idx1)

            'Tipo specifico
            If Struttura1.Tipo <> Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE Then
                ' Only structures of type PARETE are split into snap segments.
                Continue For
            End If

            ' The corners are read again here and not taken from the caches, because this loop
            ' uses different indices.
            Struttura1.GetVertex(ptA1, ptA2, ptB1, ptB2)

            Dim sA1, sA2 As WW.Math.Geometry.Segment2D
            sA1 = New WW.Math.Geometry.Segment2D(ptA1, ptA2)
            sA2 = New WW.Math.Geometry.Segment2D(ptB1, ptB2)

            Dim slA1, slA2 As SortedList(Of Single, WW.Math.Point2D)

            slA1 = New SortedList(Of Single, WW.Math.Point2D)
            slA2 = New SortedList(Of Single, WW.Math.Point2D)

            slA1.Clear()
            slA2.Clear()

            ' Every snap point lying on a side is recorded in a SortedList. Its key is the
            ' distance from the side's start, so the enumeration below visits the points in order
            ' along the side.
            For idx2 = 0 To pPuntiOggetti.Count - 1
                Dim ip As WW.Math.Point2D = New WW.Math.Point2D(pPuntiOggetti(idx2).X, pPuntiOggetti(idx2).Y)
                ' A point within 0.001 of the side counts as lying on it.
                If Math.Abs(sA1.GetDistance(ip)) < 0.001 Then
                    ' Points matching either endpoint within 0.001 are left out. This keeps any
                    ' distance key at 0.001 or more, so adding key 0 for the start later cannot
                    ' collide.
                    If Math.Abs(ip.X - sA1.Start.X) < 0.001 And Math.Abs(ip.Y - sA1.Start.Y) < 0.001 Then
                    ElseIf Math.Abs(ip.X - sA1.End.X) < 0.001 And Math.Abs(ip.Y - sA1.End.Y) < 0.001 Then
                    Else
                        ' The distance is stored as a Single. Two points whose distances round to
                        ' the same Single are kept only once, by the ContainsKey check.
                        Dim dist As Single = Math.Sqrt((ip.X - sA1.Start.X) ^ 2 + (ip.Y - sA1.Start.Y) ^ 2)
                        If slA1.ContainsKey(dist) = False Then
                            slA1.Add(dist, ip)
                        End If
                    End If
                End If
                If Math.Abs(sA2.GetDistance(ip)) < 0.001 Then
                    If Math.Abs(ip.X - sA2.Start.X) < 0.001 And Math.Abs(ip.Y - sA2.Start.Y) < 0.001 Then
                    ElseIf Math.Abs(ip.X - sA2.End.X) < 0.001 And Math.Abs(ip.Y - sA2.End.Y) < 0.001 Then
                    Else
                        Dim dist As Single = Math.Sqrt((ip.X - sA2.Start.X) ^ 2 + (ip.Y - sA2.Start.Y) ^ 2)
                        If slA2.ContainsKey(dist) = False Then
                            slA2.Add(dist, ip)
                        End If
                    End If
                End If
            Next

            'Primo nuovo segmento - A1->A2
            Dim dist_max As Single = Math.Sqrt((sA1.End.X - sA1.Start.X) ^ 2 + (sA1.End.Y - sA1.Start.Y) ^ 2)
            ' The start and end are added as the first and last keys. Example: side (0,0)→(10,0)
            ' with snap points at x=4 and x=7 gives keys 0, 4, 7, 10 and pieces 0–4, 4–7, 7–10.
            slA1.Add(0, sA1.Start)
            slA1.Add(dist_max, sA1.End)
            Dim primo As Boolean = False
            Dim ptprec As WW.Math.Point2D
            ' Each consecutive pair of sorted points becomes one segment. The first entry only
            ' sets ptprec. Segments already present according to Snap_SegmentoEsiste are not added
            ' again.
            For Each dist As KeyValuePair(Of Single, WW.Math.Point2D) In slA1
                If primo Then
                    Dim ss As WW.Math.Geometry.Segment2D
                    ss = New WW.Math.Geometry.Segment2D(ptprec, dist.Value)
                    If Snap_SegmentoEsiste(ss) = False Then
                        pSegmentiMuri.Add(ss)
                    End If
                End If
                primo = True
                ptprec = dist.Value
            Next

            'Secondo nuovo segmento - B1->B2
            dist_max = Math.Sqrt((sA2.End.X - sA2.Start.X) ^ 2 + (sA2.End.Y - sA2.Start.Y) ^ 2)
            slA2.Add(0, sA2.Start)
            slA2.Add(dist_max, sA2.End)
            ' ptprec and primo are reset so the second side does not join onto the last point of
            ' the first side.
            ptprec = Nothing
            primo = False
            For Each dist As KeyValuePair(Of Single, WW.Math.Point2D) In slA2
                If primo Then
                    Dim ss As WW.Math.Geometry.Segment2D
                    ss = New WW.Math.Geometry.Segment2D(ptprec, dist.Value)
                    If Snap_SegmentoEsiste(ss) = False Then
                        pSegmentiMuri.Add(ss)
                    End If
                End If
                primo = True
                ptprec = dist.Value
            Next

            'Terzo nuovo segmento - A1->B2
            Dim ss3 As WW.Math.Geometry.Segment2D
            ' Two diagonal segments are added as well, joining A1 to B2 and A2 to B1.
            ss3 = New WW.Math.Geometry.Segment2D(sA1.Start, sA2.End)
            If Snap_SegmentoEsiste(ss3) = False Then
                pSegmentiMuri.Add(ss3)
            End If

            'Quarto nuovo segmento - A2->B1
            Dim ss4 As WW.Math.Geometry.Segment2D
            ss4 = New WW.Math.Geometry.Segment2D(sA1.End, sA2.Start)
            If Snap_SegmentoEsiste(ss4) = False Then
                pSegmentiMuri.Add(ss4)
            End If


        Next

    End Sub

    Public sub Layers_CreaControllo()
  
        ' On Error Resume Next

        If Me.ctrLayersNew1 Is Nothing Then
            ' The layer control is created and docked only on the first call. PanelLayers is
            ' emptied so it holds only this control.
            Me.ctrLayersNew1 = New ctrLayersNew
            Me.ctrLayersNew1.Width = 340
            Me.ctrLayersNew1.Dock = System.Windows.Forms.DockStyle.Fill


            Me.PanelLayers.Controls.Clear()
            Me.PanelLayers.Controls.Add(Me.ctrLayersNew1)

        End If

        ' On every call, the control is given the current level and reloaded, whether it was just
        ' created or already existed.
        Me.ctrLayersNew1.Livelli_LivelloCorrente = Livelli_LivelloCorrente()
        Me.ctrLayersNew1.New_Load()

    End Sub

    ''' <summary>
    ''' The layer control is reloaded only if Layers_CreaControllo has already created it.
    ''' </summary>
    Public Sub Layers_Mostra()
        If Me.ctrLayersNew1 IsNot Nothing Then
            Me.ctrLayersNew1.New_Load()
        End If
    End Sub

    ''' <summary>
    ''' Each call moves p_LastZoom one step through a fixed set of layer views: first all off, then
    ''' all layers turned off and one preset switched on.
    ''' </summary>
    Private Sub Layers_SpegniAccendi()
        ' On Error Resume Next

        p_LastZoom = p_LastZoom + 1

        ' The counter cycles 1 to 8. From 8 the next call gives 9, which resets it to 0. In that
        ' case no Case matches and every layer stays off.
        If p_LastZoom >= 9 Then
            Me.p_LastZoom = 0
        End If


        ' All layers are switched off first, so each preset shows only the layers it names.
        ClGlobal.edificio.Layers.SpegniTutti()

        Select Case Me.p_LastZoom
            Case 1
                ClGlobal.edificio.Layers.SetLayerVisibile("Pareti", True)

            Case 2
                ClGlobal.edificio.Layers.SetLayerVisibile("Pareti", True)
                ClGlobal.edificio.Layers.SetLayerVisibile("Finestre", True)
                ClGlobal.edificio.Layers.SetLayerVisibile("Velux", True)

            Case 3
                ClGlobal.edificio.Layers.SetLayerVisibile("Pavimenti", True)

            Case 4
                ClGlobal.edificio.Layers.SetLayerVisibile("Soffitti", True)

            Case 5
                ClGlobal.edificio.Layers.SetLayerVisibile("Coperture", True)

            Case 6
                ClGlobal.edificio.Layers.SetLayerVisibile("Locali", True)

            Case 7
                ClGlobal.edificio.Layers.SetLayerVisibile("Pavimenti", True)
                ClGlobal.edificio.Layers.SetLayerVisibile("Soffitti", True)
                ClGlobal.edificio.Layers.SetLayerVisibile("Coperture", True)
                ClGlobal.edificio.Layers.SetLayerVisibile("Locali", True)

            Case 8
                ClGlobal.edificio.Layers.AccendiTutti()
        End Select

        ' The layer control and the drawing are refreshed to show the new visibility.
        If Me.ctrLayersNew1 IsNot Nothing Then
            Me.ctrLayersNew1.Aggiorna()
        End If

        Me.Aggiorna(False)
    End Sub


    ''' <summary>
    ''' Creates an inactive section plane through (x1,y1) along the line toward (x2,y2), and
    ''' registers it under a generated name.
    ''' </summary>
    Public Sub Aggiungi_SezioneConPianoDiTaglio(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        ' On Error Resume Next

        Dim nuovo As New Edificio.PianoDiSezione()
        nuovo.Attivo = False
        nuovo.Distanza = 0
        nuovo.OrigineX = x1
        nuovo.OrigineY = y1
        nuovo.OrigineZ = 0

        ' The direction is normalised, so CosX and CosY hold the direction's unit components.
        Dim vett As New WW.Math.Vector2D(x2 - x1, y2 - y1)
        vett.Normalize()

        Dim eps As Single = 0.0001

        ' A line that is nearly parallel to Y becomes a vertical cut at x1, and one nearly
        ' parallel to X becomes a horizontal cut at y1. Example: (2,0)→(2,5) gives vett (0,1),
        ' which makes a vertical cut with Distanza 2. Any other direction becomes
        ' TAGLIO_IMPOSTATO, with Distanza left at 0.
        If Math.Abs(vett.X) < eps Then
            nuovo.Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.TAGLIO_VERTICALE
            nuovo.Distanza = x1
        ElseIf Math.Abs(vett.Y) < eps Then
            nuovo.Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.TAGLIO_ORIZZONTALE
            nuovo.Distanza = y1
        Else
            nuovo.Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.TAGLIO_IMPOSTATO
        End If

        nuovo.CosX = vett.X
        nuovo.CosY = vett.Y

        ' The name is derived from the new plane before it is added to the collection.
        nuovo.Nome = ClGlobal.edificio.PianiDiTAglio.getNome(nuovo)
        ClGlobal.edificio.PianiDiTAglio.Add(nuovo)

        If Me.ctrViste1 IsNot Nothing Then
            Me.ctrViste1.New_Load()
        End If

    End Sub

    Public Sub Aggiungi_Impianto_Generatore(ByVal x As Single, ByVal y As Single)

        ' On Error Resume Next

        Undo_Push(True)

        ' The undo state is pushed before anything changes, so the insertion can be undone. The
        ' generator starts from the plant's default database id.
        Dim Nuovo As New clGeneratore
        Nuovo.idDB = Me.pImpianto.default_id_generatore

        ' Catalogue fields are copied only for a positive id. Otherwise, brand, model and fuel
        ' stay empty.
        If Nuovo.idDB > 0 Then
            Dim gen As New Archivi.Elementi.Generatore

            gen.RetrieveFromId(Programma.Nome_db(), Me.pImpianto.default_id_generatore)
            Nuovo.Marca = gen.Marca
            Nuovo.Modello = gen.Modello
            Nuovo.Descrizione = gen.Descrizione
            Nuovo.Combustibile = gen.Combustibile.ToString
            Nuovo.Fluido = gen.Fluido.ToString

        End If


        ' The click point is shifted by p_Pompa's insertion point, divided by the building scale.
        x -= p_Pompa.PuntoInserimento.X / pEdificio.Scala
        y -= p_Pompa.PuntoInserimento.Y / pEdificio.Scala

        Nuovo.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.GENERATORE

        Nuovo.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        ' The label is a template with [potenza], [g] and [h] placeholders.
        Nuovo.istanzaDisegno.Commento = "P=[potenza] W" & vbCrLf &
                                         "G=[g] ; H=[h]"


        Nuovo.istanzaDisegno.x = x
        Nuovo.istanzaDisegno.y = y
        Nuovo.istanzaDisegno.Punti.Add(New PointF(x, y))
        Nuovo.istanzaDisegno.Spessore = 10.0
        Nuovo.istanzaDisegno.LayerName = "Impianto"


        Dim prim As New ElementiGrafici.Primitiva(ElementiGrafici.Primitiva.ETIPO.GENERATORE, False, False)

        Nuovo.istanzaDisegno.SpessoreLinea = prim.Linea.Width
        Nuovo.istanzaDisegno.ColoreFill = Color.Transparent
        Nuovo.istanzaDisegno.Colore = prim.Linea.Color
        Nuovo.istanzaDisegno.TipoFill = Drawing2D.HatchStyle.BackwardDiagonal

        Nuovo.istanzaDisegno.DeltaTemp = 10
        Nuovo.istanzaDisegno.Tf = 50

        ' The generator must be in collOggetti before RicalcolaCodici, so that it gets a code, and
        ' before connections are recalculated.
        pImpianto.collOggetti.Add(Nuovo)

        Me.OggettoImpiantoCorrente = Nuovo

        pImpianto.RicalcolaCodici()

        ' The event carries the GUID, the database id and the chkformins state.
        RaiseEvent Add_Generatore(Nuovo.GUID, Nuovo.idDB, chkformins.Checked)

        ' The rotation is applied after the event is raised and before connections are
        ' recalculated, so connection points use the final orientation.
        Nuovo.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        Impianti_RicalcolaConnessioni()

        Impianti_MostraProprietà(Nuovo)
        GroupBarDestra.SelectedItem = GROUP_PROPRIETA

    End Sub


    Public Sub Aggiungi_Impianto_Collettore(ByVal x As Single, ByVal y As Single)
        ' On Error Resume Next


        Undo_Push(True)

        Dim Nuovo As New clCollettore
        Nuovo.idDB = Me.pImpianto.default_id_collettore

        If Nuovo.idDB > 0 Then
            ' Unlike the generator, the collector loads itself from the database through
            ' readFromDB. It is then given a fresh GUID, and no insertion offset is applied.
            Nuovo.readFromDB(Nuovo.idDB, Nothing)
        End If

        Nuovo.GUID = Guid.NewGuid.ToString
        Nuovo.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.COLLETTORE

        ' ************** DISEGNO ******************

        Nuovo.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        Nuovo.istanzaDisegno.Commento = "G=[g] ; H=[h]"


        Nuovo.istanzaDisegno.x = x
        Nuovo.istanzaDisegno.y = y

        Nuovo.istanzaDisegno.Punti.Add(New PointF(x, y))

        ' The object is added to the collection before all its drawing properties are set. Because
        ' it is the same instance, later settings still apply to the stored object.
        Me.pImpianto.collOggetti.Add(Nuovo)

        Nuovo.istanzaDisegno.Spessore = 10.0
        Nuovo.istanzaDisegno.LayerName = "Collettori"

        Dim prim As New ElementiGrafici.Primitiva(ElementiGrafici.Primitiva.ETIPO.COLLETTORE, False, False)

        Nuovo.istanzaDisegno.SpessoreLinea = prim.Linea.Width
        Nuovo.istanzaDisegno.ColoreFill = Color.Transparent
        Nuovo.istanzaDisegno.Colore = prim.Linea.Color
        Nuovo.istanzaDisegno.TipoFill = Drawing2D.HatchStyle.BackwardDiagonal


        Me.OggettoImpiantoCorrente = Nuovo
        pImpianto.RicalcolaCodici()

        RaiseEvent Add_Collettore(Nuovo.GUID, Nuovo.idDB, chkformins.Checked)

        Nuovo.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        Impianti_RicalcolaConnessioni()

        Impianti_MostraProprietà(Nuovo)
        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
    End Sub


    ''' <summary>
    ''' Inserts a radiator at (x,y) with default valve and lockshield data, and links it to the room
    ''' found at the click point.
    ''' </summary>
    Public Sub Aggiungi_Impianto_Radiatore(ByVal x As Single, ByVal y As Single)
        ' On Error Resume Next

        Undo_Push(True)


        Dim Nuovo As New clRadiatore
        Nuovo.idDB = Me.pImpianto.default_id_radiatore

        ' As with the collector, the catalogue data is loaded only when the default radiator id is
        ' positive.
        If Nuovo.idDB > 0 Then
            Nuovo.readFromDB(Nuovo.idDB, Nothing)
        End If

        Dim prim As New ElementiGrafici.Primitiva(ElementiGrafici.Primitiva.ETIPO.RADIATORE, False, False)

        Nuovo.istanzaDisegno.SpessoreLinea = prim.Linea.Width
        Nuovo.istanzaDisegno.ColoreFill = Color.Transparent
        Nuovo.istanzaDisegno.Colore = prim.Linea.Color
        Nuovo.istanzaDisegno.TipoFill = Drawing2D.HatchStyle.BackwardDiagonal


        Nuovo.Maggiorazione = 0.0
        Nuovo.Percentuale = 100

        ' The valve and lockshield are read with their default ids without a positive check. Their
        ' Kv001 values become kvVal and kvDet.
        Nuovo.ID_DB_Valvola = Me.pImpianto.default_id_valvola
        Dim ValTerm As New Archivi.Elementi.clValvolaTermostatica
        ValTerm.readFromDB(Me.pImpianto.default_id_valvola, Nothing)

        Nuovo.kvVal = ValTerm.Kv001

        Nuovo.ID_DB_Detentore = Me.pImpianto.default_id_detentore

        Dim det As New clValvoleDetentori
        det.readFromDB(Me.pImpianto.default_id_detentore, Nothing)
        Nuovo.kvDet = det.Kv001


        ' ************** DISEGNO ******************


        Nuovo.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE
        Nuovo.istanzaDisegno.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
        Nuovo.istanzaDisegno.Commento = "P=[potenza] W" & vbCrLf &
                                         "G=[g] ; H=[h]"


        Nuovo.istanzaDisegno.x = x
        Nuovo.istanzaDisegno.y = y

        Nuovo.istanzaDisegno.Punti.Add(New PointF(x, y))

        Me.pImpianto.collOggetti.Add(Nuovo)

        Nuovo.istanzaDisegno.Spessore = 10.0
        Nuovo.istanzaDisegno.LayerName = "Radiatori"


        Me.OggettoImpiantoCorrente = Nuovo

        pImpianto.RicalcolaCodici()

        ' hitTest_SonoSuLocale fills locale with the room GUID under the click, and leaves it
        ' empty when there is no room.
        Dim locale As String = ""
        hitTest_SonoSuLocale(x, y, locale, 0, -1)

        ' If a room was found, the radiator is tied to it and that room's load is assigned for the
        ' radiator type. Otherwise GUID_Locale is cleared.
        If locale <> "" Then
            Nuovo.GUID_Locale = locale
            pImpianto.SetCaricoLocale(locale, clClasseBase.E_TIPO_OGGETTO.RADIATORE)
        Else
            Nuovo.GUID_Locale = ""
        End If

        ' The event includes the room GUID, so listeners receive an empty string when the radiator
        ' is outside every room.
        RaiseEvent Add_Radiatore(Nuovo.GUID, Nuovo.idDB, locale, chkformins.Checked)

        Nuovo.istanzaDisegno.Rotazione = Input_TrattaAngolo()

        Impianti_RicalcolaConnessioni()
        GroupBarDestra.SelectedItem = GROUP_PROPRIETA
        Impianti_MostraProprietà(Nuovo)

    End Sub


End Class
End Namespace
