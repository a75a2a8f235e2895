' Reshapes and recognises room outlines on the building's levels, and wires a few panel events.
' The outward-growth path takes the first selected room (or the one passed in) and pushes each of
' its edges that coincides with a selected wall outward by that wall's thickness. It then moves
' those walls onto the shifted edges and recomputes wall intersections. Automatic recognition
' walks every level, places a recognition point inside each room and calls IG_RiconosciLocale,
' which reports the found outline through pListaCLIC. The remaining members test a candidate
' outline for overlap with existing rooms, select structures from the error list or the insertion
' combo, and drive the layer menu items.
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports WW.Math
Imports TERMOLOG.Archivi
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Math.Geometry
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports IG = TERMOLOG.IG

Imports WW.Cad.Model
Imports WW.Cad.Model.Entities

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns False only when no room can be found; with rooms but no selected walls it returns
    ''' True without changing anything. When a room is passed in, no undo entry is pushed here, so
    ''' the caller owns the undo step.
    ''' </summary>
    Public Function Locali_GonfiaVersoEsterno(ByVal locale As TERMOLOG.Archivi.ElementiGrafici.Struttura)
        'cerco il primo locale selezionato

        Dim Struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = locale

        If Struttura Is Nothing Then
            ' FirstOrDefault takes the first selected room in the level's list order, so with
            ' several rooms selected only that one grows.
            Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.FirstOrDefault(Function(p) p.IsLocale And p.Grafica.Selezionata = True)
        End If
        If Struttura Is Nothing Then Return False

        If locale Is Nothing Then
            Undo_Push(True)
        End If

        Dim pareti As IEnumerable(Of TERMOLOG.Archivi.ElementiGrafici.Struttura) = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Where(Function(p) p.IsParete() AndAlso p.Grafica.Selezionata = True)
        ' Where never yields Nothing, so in practice only the empty-count test can stop here.
        If pareti Is Nothing OrElse pareti.Count <= 0 Then Return True

        Locali_GonfiaVersoEsternoPareti(Struttura, pareti)

        Return True
    End Function

    ''' <summary>
    ''' Edges are matched against an untouched copy of the room outline, while a second copy is
    ''' displaced, so walls processed later still find their original edge.
    ''' </summary>
    Private Sub Locali_GonfiaVersoEsternoPareti(ByVal locale As TERMOLOG.Archivi.ElementiGrafici.Struttura, ByVal pareti As IEnumerable(Of TERMOLOG.Archivi.ElementiGrafici.Struttura))
        'prima registro i punti di tutte le pareti

        For Each parete As TERMOLOG.Archivi.ElementiGrafici.Struttura In pareti
            If parete.Grafica.Polig Is Nothing Then Continue For
            For i As Integer = 0 To parete.Grafica.Polig.Count - 1
                ' Every wall vertex is registered with the room before any geometry moves, so the
                ' registration sees the walls in their starting positions.
                Locali_PossoAggiungere_PuntoDoppio(parete.Grafica.Polig(i).X, parete.Grafica.Polig(i).Y, locale)
            Next
        Next

        'ora il percorso del locale
        Dim poligLocale As New Geometry.Polygon2D
        ' poligMuri stays fixed as the reference for distance tests, while poligLocale collects
        ' the displaced vertices.
        Dim poligMuri As New Geometry.Polygon2D
        For Each p In locale.Grafica.Punti
            poligLocale.Add(New Point2D(p.X, p.Y))
            poligMuri.Add(New Point2D(p.X, p.Y))
        Next

        ' Repeating the first point closes the ring, so edge i runs from point i to point i+1 for
        ' i from 0 to Count-2; a square of 4 points becomes 5 entries with edges 0 to 3.
        poligLocale.Add(New Point2D(poligLocale(0).X, poligLocale(0).Y))
        poligMuri.Add(New Point2D(poligMuri(0).X, poligMuri(0).Y))

        ' A negative signed area means the points run clockwise. All three lists are reversed
        ' together so the room's stored points keep the same order and indices as the working
        ' polygons.
        If poligLocale.GetArea() < 0 Then
            poligLocale.Reverse()
            poligMuri.Reverse()
            locale.Grafica.Punti.Reverse()
        End If

        Dim gonfio As Boolean = True
        Dim dicLineeMuriVerso As New Dictionary(Of TERMOLOG.Archivi.ElementiGrafici.Struttura, Integer)

        ' Indices of edges already displaced; a second wall lying on the same edge is still
        ' recorded, but the edge is not shifted twice.
        Dim listaUsati As New List(Of Integer)

        'scendo lungo le pareti e per ogni parete calcolo uno spostamento
        '(da membro VersoreEsterno)
        For Each parete In pareti
            Dim PuntoInterno = New Point2D(parete.PuntoInterno.X, parete.PuntoInterno.Y)

            'verso esterno
            Dim deltaX As Double = parete.Spessore * parete.VersoreEsterno.X
            ' The shift is thickness times the outward unit vector: Spessore 0.3 with
            ' VersoreEsterno (0,1) gives (0, 0.3).
            Dim deltaY As Double = parete.Spessore * parete.VersoreEsterno.Y

            ' For walls that disperse inward, probe a quarter thickness on each side of the inner
            ' point to find which side the room lies on. If both probes fall outside the room, the
            ' reference point moves a full thickness, toward -delta when gonfio is set and +delta
            ' otherwise.
            If parete.DisperdeVersoInterno Then
                Dim pint As New Point2D(PuntoInterno.X + deltaX / 4, PuntoInterno.Y + deltaY / 4)
                If poligMuri.IsInside(pint) = False Then
                    gonfio = False
                    If parete.GetPoligonoMuro.IsInside(pint) = False Then gonfio = True
                    pint = New Point2D(PuntoInterno.X - deltaX / 4, PuntoInterno.Y - deltaY / 4)
                    If poligMuri.IsInside(pint) = False Then
                        If parete.GetPoligonoMuro.IsInside(pint) = False Then gonfio = True
                        PuntoInterno = New Point2D(parete.PuntoInterno.X + IIf(gonfio, -deltaX, deltaX), parete.PuntoInterno.Y + IIf(gonfio, -deltaY, +deltaY))
                    End If
                End If

                ' If the shifted point lands inside the current room outline, the shift would
                ' shrink the room, so its direction is reversed.
                If poligLocale.IsInside(New Point2D(PuntoInterno.X + deltaX, PuntoInterno.Y + deltaY)) = True Then
                    deltaX = -parete.Spessore * parete.VersoreEsterno.X
                    deltaY = -parete.Spessore * parete.VersoreEsterno.Y
                End If
            End If

            For i As Integer = 0 To poligLocale.Count - 2
                ' Distances are rounded to 4 decimals before the 0.005 tolerance, so 0.00449
                ' becomes 0.0045 and matches while 0.0051 does not. Only the first matching edge
                ' is taken for each wall.
                Dim d As Double = New Geometry.Segment2D(poligMuri(i), poligMuri(i + 1)).GetDistance(PuntoInterno)
                d = Math.Round(d, 4)
                If (d <= 0.005) Then
                    If Not listaUsati.Contains(i) Then
                        listaUsati.Add(i)
                        ' Both endpoints move by the same delta, so the edge translates and the
                        ' neighbouring edges, which share these vertices, stretch to follow.
                        poligLocale(i) = New Point2D(poligLocale(i).X + deltaX, poligLocale(i).Y + deltaY)
                        poligLocale(i + 1) = New Point2D(poligLocale(i + 1).X + deltaX, poligLocale(i + 1).Y + deltaY)
                        'passaggio di correzione, piccolo spostamento
                        If i = 0 Then
                            ' Moving edge 0 moved point 0, so the closing copy at the end is
                            ' resynchronised to keep the ring closed.
                            poligLocale(poligLocale.Count - 1) = New Point2D(poligLocale(0).X, poligLocale(0).Y)
                        ElseIf i = poligLocale.Count - 2 Then
                            ' Moving the last edge moved the closing point, so point 0 is updated
                            ' to match it.
                            poligLocale(0) = New Point2D(poligLocale(poligLocale.Count - 1).X, poligLocale(poligLocale.Count - 1).Y)
                        End If
                    End If
                    ' Add throws if the same wall appears twice in pareti; each wall is expected
                    ' to match at most one edge.
                    dicLineeMuriVerso.Add(parete, i)
                    Exit For
                End If
            Next

        Next

        'Assegno i punti al locale, prendendo solo i muri che vanno verso l'interno
        For Each kv As KeyValuePair(Of TERMOLOG.Archivi.ElementiGrafici.Struttura, Integer) In dicLineeMuriVerso
            If kv.Key.DisperdeVersoInterno Then

                ' s1 is the displaced room edge and s2 the wall's current axis from its first two
                ' points.
                Dim s1 As New devDept.Geometry.Segment2D(poligLocale(kv.Value).X, poligLocale(kv.Value).Y, poligLocale(kv.Value + 1).X, poligLocale(kv.Value + 1).Y)

                Dim s2 As New devDept.Geometry.Segment2D(kv.Key.Grafica.Punti.Item(0).X, kv.Key.Grafica.Punti.Item(0).Y, kv.Key.Grafica.Punti.Item(1).X, kv.Key.Grafica.Punti.Item(1).Y)
                'verifico la lunghezza per evitare di cambiarle in muri su indicazioni dell'hc
                If s2.Length - s1.Length > 0.05 Then Continue For
            End If

            ' The wall axis is set to the displaced edge, narrowing the Double coordinates to
            ' Single for PointF.
            kv.Key.Grafica.Punti(0) = New PointF(poligLocale(kv.Value).X, poligLocale(kv.Value).Y)
            kv.Key.Grafica.Punti(1) = New PointF(poligLocale(kv.Value + 1).X, poligLocale(kv.Value + 1).Y)

            'imposta l'allineamento a centro
            kv.Key.Allineamento = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centro
        Next

        ' Runs once after all walls have moved, so the intersections reflect the final positions.
        helper_CalcolaIntersezioniFraMuri(False, -1)

    End Sub

    ''' <summary>
    ''' Returns True when another room-type structure either has its interior point inside the
    ''' candidate outline or shares more than 1.0 square units of area with it. On Error Resume Next
    ''' makes any failing statement be skipped rather than raised.
    ''' </summary>
    Public Function Locali_TestaSovrapposizione(ByVal lpunti As List(Of PointF), ByVal messaggio As Boolean) As Boolean
        On Error Resume Next
        Dim sovrapposto As Boolean
        Dim PoligonoLocaleConfrontabile As New Geometry.Polygon2D
        For i As Integer = 0 To lpunti.Count - 1
            PoligonoLocaleConfrontabile.Add(New Point2D(lpunti(i).X, lpunti(i).Y))
        Next
        ' The candidate is turned counterclockwise so it is oriented the same way before the
        ' containment and intersection tests.
        If PoligonoLocaleConfrontabile.GetArea() < 0 Then ' Prodotto vettoriale < 0 Verso orario
            PoligonoLocaleConfrontabile.Reverse()
        End If

        Dim poligonoStruttura As Geometry.Polygon2D
        Dim elencoPoligoniIntersezione As List(Of Geometry.Polygon2D)
        Dim listaPoligoni As New List(Of Geometry.Polygon2D)
        Dim listaPuntiInterni As New List(Of Geometry.Polygon2D)

        Dim puntointerno As Point2D
        Dim puntointerno2 As Point2D

        listaPuntiInterni.Add(PoligonoLocaleConfrontabile)

        Dim areaIntersezione As Double
        Dim Locale3 As Integer
        Locale3 = -1

        ' The loop starts at index 1, so the structure at index 0 is never compared.
        For cont = 1 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(cont).IsLocale() = False AndAlso pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(cont).IsLocaleNon = False Then
                Continue For
            End If
            poligonoStruttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(cont).Grafica.GetPoligono
            ' The interior point is the centroid when the centroid is inside. Otherwise it is the
            ' midpoint of the first edge offset 0.5 along its normal (dy, -dx). For edge
            ' (0,0)-(4,0) the normal is (0,-1), giving (2,-0.5); if that point is outside,
            ' subtracting the full normal gives (2,0.5) on the other side.
            puntointerno2 = poligonoStruttura.GetCentroid()
            If poligonoStruttura.IsInside(puntointerno2) Then
                puntointerno = puntointerno2
            Else
                Dim dp As WW.Math.Vector2D = New WW.Math.Vector2D(poligonoStruttura(1).Y - poligonoStruttura(0).Y, poligonoStruttura(0).X - poligonoStruttura(1).X)
                dp.Normalize()
                puntointerno = New Point2D((poligonoStruttura(0).X + poligonoStruttura(1).X) / 2, (poligonoStruttura(0).Y + poligonoStruttura(1).Y) / 2)
                puntointerno.X += dp.X * 0.5
                puntointerno.Y += dp.Y * 0.5
                If Not poligonoStruttura.IsInside(puntointerno) Then
                    puntointerno.X -= dp.X * 1
                    puntointerno.Y -= dp.Y * 1
                End If
            End If
            ' An interior point inside the candidate means overlap, even when the shared area is
            ' small.
            If PoligonoLocaleConfrontabile.IsInside(puntointerno) Then
                sovrapposto = True
                Locale3 = cont
                Exit For
            End If

            listaPoligoni.Clear()
            ' The list is reused each pass and holds only the current structure, so
            ' GetIntersection compares that structure against the candidate alone.
            listaPoligoni.Add(poligonoStruttura)

            elencoPoligoniIntersezione = Geometry.Polygon2D.GetIntersection(listaPoligoni, listaPuntiInterni)

            If Not elencoPoligoniIntersezione Is Nothing AndAlso elencoPoligoniIntersezione.Count > 0 Then
                areaIntersezione = 0
                For i = 0 To elencoPoligoniIntersezione.Count - 1
                    ' Areas are summed as absolute values, so the orientation of the intersection
                    ' pieces does not affect the 1.0 threshold.
                    areaIntersezione += Math.Abs(elencoPoligoniIntersezione(i).GetArea)
                Next
                If areaIntersezione > 1.0 Then
                    sovrapposto = True
                    Locale3 = cont
                    Exit For
                End If
            End If
        Next
        If messaggio = True Then
            If sovrapposto = True Then
                If Locale3 <> -1 Then
                    ' On Yes, the overlapping room's outline is replaced wholesale by the
                    ' candidate points.
                    If MsgBox(My.Resources.String38 & ". Aggiorno il disegno?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(Locale3).Grafica.Punti.Clear()
                        pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(Locale3).Grafica.Punti.AddRange(lpunti.ToArray())
                    End If
                Else
                    MsgBox(My.Resources.String38, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If
        End If
        Return sovrapposto
    End Function
    'esiste almeno un localeAutomatico case dei locali?
    Public Function Locali_HaLocaliAutomatici() As Boolean
        ' Index 0 is skipped; the first automatic room with at least one recognition point returns
        ' True.
        For i As Integer = 1 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
            If struttura.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale_AUTOMATICO Then
                If struttura.Grafica.PuntiRic.Count > 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds room outlines by recognition, either on every room, only on selected ones, or only
    ''' on rooms belonging to the zones whose GUIDs are passed in guidUI. A single undo entry covers
    ''' the whole run and is removed again when no outline changed.
    ''' </summary>
    Public Sub Locali_RiconosciAutomaticamente(ByVal suSelezione As Boolean, ByVal undoRedo As Boolean, Optional ByVal guidUI As List(Of String) = Nothing)
        On Error Resume Next
        Dim frmS As New TERMOLOG.Strumenti.frmStatus()
        frmS.ProgressBar1.Maximum = 0

        ' The progress maximum counts every room on every level. The bar advances for each room
        ' before the selection and zone filters, so it reaches the maximum even when rooms are
        ' skipped.
        For j = 0 To pEdificio.Livelli.Count - 1
            For i As Integer = 0 To pEdificio.Livelli(j).Strutture.Count - 1
                Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(j).Strutture(i)
                If struttura.IsLocale OrElse struttura.IsLocaleNon() Then
                    frmS.ProgressBar1.Maximum += 1
                End If
            Next
        Next
        frmS.ProgressBar1.Value = 0
        frmS.Show()
        frmS.TopMost = True
        System.Windows.Forms.Application.DoEvents()

        Dim ReggiStorico As Boolean = True
        Dim ListaGuidLocali As New List(Of String)
        Dim ListaSoloGuidLocali As Boolean = False
        If Not guidUI Is Nothing AndAlso guidUI.Count > 0 Then
            ListaSoloGuidLocali = True
            'elenco locali che appartengono alle zone indicate nella lista
            For nZona As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                ' Zone and room arrays are 1-based here. Rooms of every matching zone are
                ' collected by GUID.
                If guidUI.Contains(progettoCorrente.IstanzaProprieta.gb_Zone(nZona).GUIDUI_ZR) Then
                    For LL = 1 To progettoCorrente.IstanzaProprieta.gb_Zone(nZona).numLoc
                        ListaGuidLocali.Add(progettoCorrente.IstanzaProprieta.gb_Zone(nZona).Locali_GUID(LL))
                    Next
                End If
            Next
        End If

        If undoRedo = True Then Undo_Push(True)
        For j = 0 To pEdificio.Livelli.Count - 1
            pPuntiOggetti.Clear()
            ' Intersections are recomputed for each level after clearing pPuntiOggetti, so
            ' recognition on that level sees only its own walls.
            Snap_calcolaIntersezioniFraiMuri2(True, j)
            For i As Integer = 0 To pEdificio.Livelli(j).Strutture.Count - 1
                Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(j).Strutture(i)
                If struttura.IsLocale OrElse struttura.IsLocaleNon() Then
                    frmS.ProgressBar1.Value += 1
                    frmS.Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    If suSelezione = True AndAlso struttura.Grafica.Selezionata = False Then Continue For
                    If ListaSoloGuidLocali Then
                        If ListaGuidLocali.Contains(struttura.GUIDLocale) = False Then Continue For
                    End If
                    Dim polig As Geometry.Polygon2D = struttura.Grafica.GetPoligono
                    ' The recognition points are cleared first, so the Count = 0 branch below is
                    ' always taken and a fresh point is computed for each processed room.
                    struttura.Grafica.PuntiRic.Clear()
                    If struttura.Grafica.PuntiRic.Count = 0 Then

                        Dim puntointerno2 As Point2D = polig.GetCentroid()
                        If polig.IsInside(puntointerno2) = True Then
                            struttura.Grafica.PuntiRic.Add(New PointF(puntointerno2.X, puntointerno2.Y))
                        Else
                            Dim puntointerno As Point2D
                            ' This is the same fallback as in Locali_TestaSovrapposizione: 0.5 off
                            ' the first edge's midpoint, flipped to the other side if outside.
                            Dim dp As WW.Math.Vector2D = New WW.Math.Vector2D(polig(1).Y - polig(0).Y, polig(0).X - polig(1).X)
                            dp.Normalize()
                            puntointerno = New Point2D((polig(0).X + polig(1).X) / 2, (polig(0).Y + polig(1).Y) / 2)
                            puntointerno.X += dp.X * 0.5
                            puntointerno.Y += dp.Y * 0.5
                            If polig.IsInside(puntointerno) = False Then
                                puntointerno.X -= dp.X * 1
                                puntointerno.Y -= dp.Y * 1
                            End If

                            'il roner non è contenuto e non può riconoscerlo...
                            struttura.Grafica.PuntiRic.Add(New PointF(puntointerno.X, puntointerno.Y))

                        End If

                    End If

                    'test locale automatico
                    pListaPuntiRicLocale.Clear()
                    ' The room's recognition points are published in pListaPuntiRicLocale for the
                    ' recognition call and cleared again after the loop.
                    pListaPuntiRicLocale.AddRange(pEdificio.Livelli(j).Strutture(i).Grafica.PuntiRic.ToArray())
                    If IG_RiconosciLocale(j, pEdificio.Livelli(j).Strutture(i).Grafica.PuntiRic(0).X, pEdificio.Livelli(j).Strutture(i).Grafica.PuntiRic(0).Y, True, True) Then
                        ' Only a result with more than 2 points, i.e. a real polygon, replaces the
                        ' outline; otherwise the room keeps its points.
                        If pListaCLIC.Count > 2 Then
                            ' Set once any outline has been replaced, which keeps the undo entry.
                            ReggiStorico = False
                            pEdificio.Livelli(j).Strutture(i).Grafica.Punti.Clear()
                            pEdificio.Livelli(j).Strutture(i).Grafica.Punti.AddRange(pListaCLIC.ToArray())
                        End If
                    End If
                End If
            Next
        Next
        frmS.Dispose()
        ' The undo entry is dropped only when it was pushed by this run and nothing changed.
        If (ReggiStorico AndAlso undoRedo) Then Undo_KillLast()
        pListaPuntiRicLocale.Clear()
        Aggiorna(False)
    End Sub

    Public Function TERMOPAD_IGDiTermoTAB() As Boolean
        On Error Resume Next
        For j = 0 To pEdificio.Livelli.Count - 1
            For i As Integer = 0 To pEdificio.Livelli(j).Strutture.Count - 1
                ' The Bottoni test sits inside the structure loop, so it is reached only for
                ' levels that have at least one structure.
                If pEdificio.Livelli(j).Bottoni.Count > 0 Then Return True
            Next
        Next
        Return False
    End Function
    Public Sub TERMOPAD_selezionestruttura(ByVal guidStruttura As String)
        On Error Resume Next

        cmbStrutturaInInserimento.SelectedIndex = -1

        For i = 0 To Me.cmbStrutturaInInserimento.Items.Count - 1
            ' The node Name is a '|'-separated record whose field at index 7 is compared with the
            ' GUID. With no match, SelectedIndex stays -1.
            Dim n As String() = Split(CType(Me.cmbStrutturaInInserimento.Items.Item(i), TreeNode).Name, "|")
            If n(7) = guidStruttura Then
                cmbStrutturaInInserimento.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects the first combo entry whose text equals nome. The return value tells whether any
    ''' entry was selected.
    ''' </summary>
    Public Function Inserimento_SelezionaStruttura(ByVal nome As String) As Boolean
        On Error Resume Next

        cmbStrutturaInInserimento.SelectedIndex = -1

        For i = 0 To Me.cmbStrutturaInInserimento.Items.Count - 1
            If Me.cmbStrutturaInInserimento.Items.Item(i).text = nome Then
                cmbStrutturaInInserimento.SelectedIndex = i
                Exit For
            End If
        Next

        Return cmbStrutturaInInserimento.SelectedIndex <> -1
    End Function

    Public Function Inserimento_GetLista() As List(Of String)
        On Error Resume Next
        Dim lista As New List(Of String)
        For i = 0 To Me.cmbStrutturaInInserimento.Items.Count - 1
            ' Each entry is the node text, a '|', then the node Name, which itself holds
            ' '|'-separated fields.
            lista.Add(CType(Me.cmbStrutturaInInserimento.Items.Item(i), TreeNode).Text & "|" & CType(Me.cmbStrutturaInInserimento.Items.Item(i), TreeNode).Name)
        Next
        Return lista
    End Function

    Private Sub CtrErrori2_InChiusura() Handles CtrErrori2.InChiusura
        pinchiusura = True
    End Sub
    ''' <summary>
    ''' Brings up group bar item 0 and the tab of the level that holds the structure. It then
    ''' selects the tree node keyed "S" plus the GUID, selects only that structure and zooms to it.
    ''' </summary>
    Private Sub CtrErrori2_StrutturaSelezionata(ByVal guid As String, ByVal idlivello As Integer) Handles CtrErrori2.StrutturaSelezionata
        On Error Resume Next
        If GroupBarDestra.SelectedItem <> 0 Then
            GroupBarDestra.SelectedItem = 0
        End If

        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(i).Strutture.Find(guid)
            If Not struttura Is Nothing Then
                If TabControlAdv1.SelectedIndex <> i Then
                    TabControlAdv1.SelectedIndex = i
                    ' DoEvents lets the tab change be processed before the tree selection and
                    ' zoom.
                    Application.DoEvents()
                End If
                Dim nodo As String = "S" & guid
                Me.AdvTree1.SelectedNode = AdvTree1.Nodes.Find(nodo, True)(0)

                Selezione_SelezionaTutto(False)
                struttura.Grafica.Selezionata = True
                Zoom_StrutturaSelezionata(struttura)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The double-click path switches the tab unconditionally and leaves the group bar and tree
    ''' untouched.
    ''' </summary>
    Private Sub CtrErrori2_StrutturaSelezionataDoppioClick(ByVal guid As String, ByVal idlivello As Integer) Handles CtrErrori2.StrutturaSelezionataDoppioClick
        On Error Resume Next
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(i).Strutture.Find(guid)
            If Not struttura Is Nothing Then
                TabControlAdv1.SelectedIndex = i
                Application.DoEvents()
                Selezione_SelezionaTutto(False)
                struttura.Grafica.Selezionata = True
                Zoom_StrutturaSelezionata(struttura)
                Exit For
            End If
        Next
    End Sub

    Private Sub VaiAllelencoDeiLayerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ButtonItem6.Click
        ' Switches the right group bar to item 3.
        Me.GroupBarDestra.SelectedItem = 3
    End Sub

    Private Sub AccendiTuttiILayerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click
        ' Turns all layers on, refreshes the layer list, then redraws.
        Me.pEdificio.Layers.AccendiTutti()
        Me.Layers_Mostra()
        Me.Aggiorna(True)
    End Sub
End Class


End Namespace
