' Editing operations on the building's structures, working on pEdificio.Livelli and mostly on the
' level returned by Livelli_LivelloCorrente. Two update routines find a structure by GUID and
' overwrite its parent GUID and upper/lower ids only with the non-empty arguments given. A
' geometric search builds a small polygon around a thermal bridge's point or segment, sets the
' Vicina flag on nearby walls, parapets, floors, roofs and ceilings, and returns them grouped by
' zone and ordered by room id. Style restore reapplies each structure's primitive type through
' Grafica.Modifica, limited to selected shapes when D2DImpianto has any selected, and alignment
' cycling pushes an undo state before changing selected walls and then redraws. Every method runs
' under On Error Resume Next, so a failing step is skipped rather than stopping the routine.
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.Entities
Imports Bralerex.XCAD2D
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi
Imports WW.Math
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "Variabili"
#End Region


    ''' <summary>
    ''' Scans the current level from the last structure backwards and stops at the first GUID match,
    ''' so if GUIDs repeat only the highest-index one is changed. Empty optional arguments leave the
    ''' matching field untouched, so callers pass only what changes. If no structure matches,
    ''' nothing happens.
    ''' </summary>
    Public Sub Modifica_Update_Locale(GUID As String, Optional GUIDZona As String = "", Optional idSopra As String = "", Optional idSotto As String = "")
        On Error Resume Next
        Dim indice As Integer
        For indice = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1 To 0 Step -1
            If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).GUID = GUID Then
                If GUIDZona <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).GUIDMadre = GUIDZona
                If idSopra <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).idSopra = idSopra
                If idSotto <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).idSotto = idSotto
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the current level's walls, parapets, floors, roofs and ceilings that can be linked
    ''' to the given thermal bridge, with Vicina set by their geometric proximity to the bridge.
    ''' Structures whose Verso is the floor direction, or the name of a non-heated zone with TipoZNR
    ''' 2, are left out. The result lists zones in ascending idZona order and, inside each zone,
    ''' structures in ascending idLocale order. Vicina is written on the structure objects
    ''' themselves, so it persists after the call.
    ''' </summary>
    Public Function Modifica_GetListaStruttureAssociabiliAPonte(ponteTermico As Struttura) As List(Of Struttura)
        On Error Resume Next
        Dim listaStruttureAssociabili As New List(Of Struttura)
        Dim strutturaCorrente As Struttura
        Dim ZoneDaInserire As New SortedList(Of Integer, Integer)
        Dim trovato As Boolean
        Dim idLivello As Integer
        idLivello = Livelli_LivelloCorrente()

        Dim area As New Geometry.Polygon2D()
        Dim pt1 As Point2D
        Dim pt2 As Point2D
        ' The bridge's first point anchors the search area, and toll is the area's half-width.
        Dim dx As Single = ponteTermico.Grafica.Punti(0).X
        Dim dy As Single = ponteTermico.Grafica.Punti(0).Y
        Dim toll As Single = 1
        Dim fineDati As Boolean

        ' A PuntoFineDati bridge is a segment from Punti(0) to Punti(1). The search area becomes a
        ' rectangle along it, 2*toll wide, and its end point is also tested against floors later.
        If ponteTermico.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PuntoFineDati Then
            Dim dx2 As Single = ponteTermico.Grafica.Punti(1).X
            Dim dy2 As Single = ponteTermico.Grafica.Punti(1).Y

            ' v is the unit direction scaled to toll, and (-v.Y, v.X) is its left-hand
            ' perpendicular, so the corners lie toll to each side of both ends. Example: from
            ' (0,0) to (10,0), v=(1,0) gives corners (0,1), (0,-1), (10,-1), (10,1).
            Dim v As New Vector2D(dx2 - dx, dy2 - dy)
            v.Normalize()

            v *= toll

            area.Add(New Point2D(dx - v.Y, dy + v.X))

            area.Add(New Point2D(dx + v.Y, dy - v.X))
            area.Add(New Point2D(dx2 + v.Y, dy2 - v.X))
            area.Add(New Point2D(dx2 - v.Y, dy2 + v.X))

            pt2 = New Point2D(dx2, dy2)
            fineDati = True

        Else
            ' Any other bridge is treated as a single point: a square of side 2*toll centred on
            ' it. Example: (5,5) gives corners from (4,4) to (6,6).
            area.Add(New Point2D((dx - toll), (dy - toll)))
            area.Add(New Point2D((dx + toll), (dy - toll)))
            area.Add(New Point2D((dx + toll), (dy + toll)))
            area.Add(New Point2D((dx - toll), (dy + toll)))
        End If

        ' Enlarges the search area outward by a further 1 before the wall and parapet tests.
        area.Outset(1)
        pt1 = New Point2D(dx, dy)

        ' Lowercased Verso values to skip: the floor direction plus the name of each non-heated
        ' zone with TipoZNR 2. Verso is lowercased in the comparison too, so matching ignores
        ' case. gb_ZoneNon is read from index 1 to gb_numZoneNon.
        Dim VersiNonDaConsiderare As New List(Of String)
        VersiNonDaConsiderare.Add(ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Piano).ToLower)
        For ii As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            If progettoCorrente.IstanzaProprieta.gb_ZoneNon(ii).TipoZNR = 2 Then VersiNonDaConsiderare.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(ii).Nome.ToLower)
        Next

        For ii As Integer = 0 To pEdificio.Livelli(idLivello).Strutture.Count - 1
            strutturaCorrente = pEdificio.Livelli(idLivello).Strutture(ii)
            Select Case strutturaCorrente.Tipo
                ' Walls and parapets count as near when either end point lies inside the search
                ' area. They are added to the list whether near or not.
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteBase, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ParapettoBase
                    'verifico che sia adiacente o sotto
                    If VersiNonDaConsiderare.Contains(strutturaCorrente.Verso.ToLower) Then
                        Continue For
                    End If
                    If area.IsInside(New Point2D(strutturaCorrente.Grafica.Punti(0).X, strutturaCorrente.Grafica.Punti(0).Y)) OrElse _
                        area.IsInside(New Point2D(strutturaCorrente.Grafica.Punti(1).X, strutturaCorrente.Grafica.Punti(1).Y)) Then
                        strutturaCorrente.Vicina = True
                    Else
                        strutturaCorrente.Vicina = False
                    End If
                ' Floors, roofs and ceilings are tested the other way round: the bridge point, or
                ' for a segment its end point, must fall inside the structure's own polygon,
                ' widened by 0.05.
                Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoBase, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoInterno, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CopertBase, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SoffittoBase
                    'verifico che sotto
                    If VersiNonDaConsiderare.Contains(strutturaCorrente.Verso.ToLower) Then
                        Continue For
                    End If

                    'qui serve il poligono dell'item
                    Dim prim As Archivi.ElementiGrafici.Primitiva = strutturaCorrente.Grafica

                    Dim angoloPrim As Double = 0
                    Dim centroPrim As Double = 0
                    Dim box As New RectangleF()
                    ' Only the returned polygon is used afterwards. The angle, centre and box
                    ' outputs are not read.
                    Dim poligono As Geometry.Polygon2D = prim.GetPoligono(angoloPrim, centroPrim, box, False, False)
                    poligono.Outset(0.05) '5 cm

                    If poligono.IsInside(pt1) OrElse (fineDati AndAlso poligono.IsInside(pt2)) Then
                        strutturaCorrente.Vicina = True
                    Else
                        strutturaCorrente.Vicina = False
                    End If

                    ' A GUIDLocale with several semicolon-separated ids is shared by more rooms.
                    ' When it contains the bridge's GUIDLocale, the structure takes the bridge's
                    ' idLocale and so sorts with that room. This overwrites the stored idLocale on
                    ' the structure.
                    If strutturaCorrente.GUIDLocale.Contains(";") Then
                        If strutturaCorrente.GUIDLocale.Split(";"c).Length > 1 Then
                            If Not IsNothing(ponteTermico.GUIDLocale) AndAlso strutturaCorrente.GUIDLocale.Contains(ponteTermico.GUIDLocale) Then
                                strutturaCorrente.idLocale = ponteTermico.idLocale
                            End If
                        End If
                    End If

                ' Every other type is skipped and never reaches the list.
                Case Else
                    Continue For
            End Select

            ' Insertion sort by idLocale: the structure goes before the first entry with a larger
            ' idLocale, otherwise at the end, so equal ids keep their scan order. Example: ids 2,
            ' 5 then 3 give 2, 3, 5.
            trovato = False
            For j As Integer = 0 To listaStruttureAssociabili.Count - 1
                If listaStruttureAssociabili(j).idLocale > strutturaCorrente.idLocale Then
                    listaStruttureAssociabili.Insert(j, strutturaCorrente)
                    trovato = True
                    Exit For
                End If
            Next
            If Not trovato Then
                listaStruttureAssociabili.Add(strutturaCorrente)
            End If

            ' SortedList keeps the distinct zone ids in ascending order for the regrouping below.
            If Not ZoneDaInserire.ContainsKey(strutturaCorrente.idZona) Then ZoneDaInserire.Add(strutturaCorrente.idZona, strutturaCorrente.idZona)
        Next

        'riordino la lista per zona
        Dim lista As New List(Of Struttura)

        ' Rebuilds the list zone by zone in ascending idZona, keeping the idLocale order inside
        ' each zone. Example: (zone 2, room 1), (zone 1, room 4) becomes zone 1 first.
        For Each item As KeyValuePair(Of Integer, Integer) In ZoneDaInserire
            For jj As Integer = 0 To listaStruttureAssociabili.Count - 1
                If listaStruttureAssociabili(jj).idZona = item.Value Then
                    lista.Add(listaStruttureAssociabili(jj))
                End If
            Next
        Next

        Return lista
    End Function
    ''' <summary>
    ''' Same update as Modifica_Update_Locale: a backward GUID search on the current level that
    ''' writes only the non-empty arguments to the first match.
    ''' </summary>
    Public Sub Modifica_Update_ZonaNON(GUID As String, Optional GUIDZona As String = "", Optional idSopra As String = "", Optional idSotto As String = "")
        On Error Resume Next
        Dim indice As Integer
        For indice = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1 To 0 Step -1
            If pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).GUID = GUID Then
                If GUIDZona <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).GUIDMadre = GUIDZona
                If idSopra <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).idSopra = idSopra
                If idSotto <> "" Then pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(indice).idSotto = idSotto
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Restores the drawing style of the current level first. Only if that processed a structure
    ''' and nothing is selected in D2DImpianto does it offer to restore the other levels too,
    ''' skipping the current one. Aggiorna(True) redraws after any successful restore; otherwise the
    ''' user is told nothing was found.
    ''' </summary>
    Private Sub Modifica_RispristinaStileElementi()
        On Error Resume Next
        If Modifica_RipristinaLivello(Livelli_LivelloCorrente) Then
            If D2DImpianto.GetSelectedShape.Count = 0 Then
                'forzo ripristino di tutto l'impianto
                If MsgBox("Vuoi ripristinare anche lo stile degli altri livelli?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    For ii As Integer = 0 To pEdificio.Livelli.Count - 1
                        If ii = Livelli_LivelloCorrente Then
                            'non faccio niente
                        Else
                            Modifica_RipristinaLivello(ii)
                        End If
                    Next
                End If
            End If
            Aggiorna(True)
        Else
            MsgBox(My.Resources.Non_ho_trovato_nessun_oggetto_, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub
    ''' <summary>
    ''' Returns True when at least one structure was processed, so an empty level, or a selection
    ''' with no structure on this level, gives False. With shapes selected, only structures whose
    ''' Grafica is selected are reset; with none, all are. Each structure type maps to the primitive
    ''' type passed to Grafica.Modifica. Types not listed keep their style but still count toward
    ''' the result.
    ''' </summary>
    Private Function Modifica_RipristinaLivello(livello As Integer) As Boolean
        On Error Resume Next
        Dim strutturaCorrente As Struttura
        Dim active As Boolean
        Dim res As Boolean

        'guardo se c'è almeno un oggetto selezionato: se è così ripristino solo loro, altrimenti tutti
        active = D2DImpianto.GetSelectedShape.Count > 0
        For i1 As Integer = 0 To pEdificio.Livelli.Count - 1
            For ii As Integer = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                strutturaCorrente = pEdificio.Livelli(livello).Strutture(ii)
                If active AndAlso Not strutturaCorrente.Grafica.Selezionata Then Continue For
                res = True

                Select Case strutturaCorrente.Tipo()
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soglia
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.soglia)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Scossalina
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.scossalina)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ScossalinaMonolatero
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.scossalinaMono)
                    ' PareteComune and PareteComuneMono share the muroComune style.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteComune
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muroComune)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteComuneMono
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muroComune)
                    ' PareteBaseMono, PareteInterna and PareteBase all use the plain muro style.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteBaseMono
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muro)
                    ' CopertBase and Copertura both get the neutral non-vertical wall style.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CopertBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muroNonVerticaleNeutro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.perimetraleBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.perimetraleNeutro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteInterna
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ParapettoBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muretto)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.solaio
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.pavimento)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.muroNonVerticaleNeutro)
                    ' PavimentoBase and SoffittoBase both get pavimentoNeutro.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.pavimentoNeutro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoInterno
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.ImpostaPavimentoInterno)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Altro
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.altro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SoffittoBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.pavimentoNeutro)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PuntoFineDati
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.puntoFineDati)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.puntoBase
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.puntoStd)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.GruppoAmbienti
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.poligono)
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.GruppoAmbienti_riservato
                        strutturaCorrente.Grafica.Modifica(Archivi.ElementiGrafici.Primitiva.ETIPO.poligonoRiservato)
                End Select
            Next
        Next
        Return res
    End Function
    ''' <summary>
    ''' Cycles the alignment of the selected walls and parapets on the current level: Esterno to
    ''' Centrale, Centrale to Interno, Interno back to Esterno. Undo_Push runs only when something
    ''' is selected and before any change, so one undo restores all previous alignments. Other
    ''' selected types are collected but left as they are.
    ''' </summary>
    Public Sub Modifica_Allinea()
        On Error Resume Next

        ' listaOggettiSelezionati is a class field. It is rebuilt here and cleared at the end, so
        ' it holds the selection only during this call.
        listaOggettiSelezionati = New List(Of Struttura)
        For ii As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            Dim item As Struttura
            item = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(ii)
            If item.Grafica.Selezionata Then
                listaOggettiSelezionati.Add(item)
            End If
        Next

        If listaOggettiSelezionati.Count > 0 Then
            Undo_Push(True)
            For ii As Integer = 0 To listaOggettiSelezionati.Count - 1
                If listaOggettiSelezionati(ii).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteBase Or listaOggettiSelezionati(ii).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ParapettoBase Then
                    Select Case listaOggettiSelezionati(ii).Allineamento
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Esterno
                            listaOggettiSelezionati(ii).Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrale
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrale
                            listaOggettiSelezionati(ii).Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Interno
                        Case Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Interno
                            listaOggettiSelezionati(ii).Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Esterno
                    End Select
                End If
            Next
            ' Aggiorna(False) and then Edificio_Mostra redraw the level with the new alignments.
            Aggiorna(False)
            Edificio_Mostra()
        End If
        listaOggettiSelezionati.Clear()
    End Sub


End Class
End Namespace
