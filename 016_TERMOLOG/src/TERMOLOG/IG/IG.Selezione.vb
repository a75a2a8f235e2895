' Handles the selection of building structures and plant objects in the drawing control. It
' reports selection changes and loads the wall property panel. It saves and restores the
' selection, answers whether anything is selected, and selects structures by database record
' through optional filters. It also copies, cuts, rotates or mirrors the selection and merges the
' copies back into the current level. The methods share pEdificio, the current level,
' pGUIDPrimaStrutturaSelezionata, the click list pListaCLIC and the mode p_Modo. Every method runs
' under On Error Resume Next, so a failing statement is skipped instead of ending the method.
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Windows.Forms
Imports System.Collections.Generic

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Publishes the current selection state and, only when the properties group is showing, loads
    ''' the wall property control. The event carries whether any structure on the current level is
    ''' selected and whether the first selected one is two-dimensional. If the first-selected GUID
    ''' no longer resolves, the failing property access is skipped and that flag stays False. With
    ''' more than one distinct record selected, the control is only enabled and not loaded.
    ''' </summary>
    Private Sub selezione_MostraProprietà()
        On Error Resume Next
        If pEdificio Is Nothing Then Exit Sub
        Dim Cois As Boolean
        Dim PrimitivaSingola As Boolean

        Cois = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.QualcheStrutturaSelezionata

        If pGUIDPrimaStrutturaSelezionata <> "" Then
            Dim v As TERMOLOG.Archivi.ElementiGrafici.Struttura
            v = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(pGUIDPrimaStrutturaSelezionata)
            PrimitivaSingola = v.isBidimensionale
        End If
        RaiseEvent Cambiata_Selezione(Me, PrimitivaSingola, Cois)


        If GroupBarDestra.SelectedItem <> GROUP_PROPRIETA Then Exit Sub

        Dim v1 As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim SelessiKey As String

        ' Keyed by table name and database id, so drawn structures that share one database record
        ' count once: two walls pointing at record 12 of the same table give one key and take the
        ' single-selection path below.
        Dim struttureSelezionate As New Dictionary(Of String, TERMOLOG.Archivi.ElementiGrafici.Struttura)


        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            v1 = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(i)
            If v1.Grafica.Selezionata Then
                SelessiKey = v1.TabellaDB + "|" + v1.idDb.ToString
                If Not struttureSelezionate.ContainsKey(SelessiKey) Then
                    struttureSelezionate.Add(SelessiKey, v1)
                End If
            End If
        Next

        If Not ctrParete1 Is Nothing Then ctrParete1.Enabled = struttureSelezionate.Count >= 1
        ' With nothing selected the control is reset and both its single and its multiple
        ' structure references are cleared.
        If struttureSelezionate.Count = 0 Then 'Tutto deselezionato
            If Not ctrParete1 Is Nothing Then
                ctrParete1.Reset()
                ctrParete1.Struttura = Nothing
                ctrParete1.Strutture = Nothing
            End If
        ElseIf struttureSelezionate.Count = 1 Then 'Singola selezione
            Modifica_CostruisciElencoSelezionate()
            For Each keyval As KeyValuePair(Of String, TERMOLOG.Archivi.ElementiGrafici.Struttura) In struttureSelezionate

                v1 = keyval.Value
                ' The control is built and loaded only for structures reporting hasProperty;
                ' otherwise StrutturaCorrente keeps its previous value.
                If v1.hasProperty Then

                    Proprietà_CreaControllo_Parete()

                    ctrParete1.Struttura = v1
                    ctrParete1.Livello = Livelli_LivelloCorrente()
                    ctrParete1.Strutture = Nothing
                    ctrParete1.MultiSelezione = False
                    ctrParete1.hMuro = Livelli_GetHImpalcato()
                    ctrParete1.hNetta = HNettaImpalcato()
                    ctrParete1.New_Load()
                    StrutturaCorrente = v1

                End If
            Next
        End If

        PanelProprietà.Refresh()
    End Sub

    ''' <summary>
    ''' Records the selection as level index mapped to the positions of selected structures in that
    ''' level's list, not their GUIDs. The dictionary is rebuilt on each call, and levels with
    ''' nothing selected get no key.
    ''' </summary>
    Public Sub Selezione_Salva()
        On Error Resume Next
        selezione_listaguid = New Dictionary(Of Integer, List(Of Integer))
        For i = 0 To pEdificio.Livelli.Count - 1
            With pEdificio.Livelli(i)
                For j = 0 To .Strutture.Count - 1
                    If .Strutture(j).Grafica.Selezionata Then
                        If Not selezione_listaguid.ContainsKey(i) Then
                            selezione_listaguid.Add(i, New List(Of Integer))
                        End If
                        selezione_listaguid(i).Add(j)
                    End If
                Next
            End With

        Next
    End Sub

    ''' <summary>
    ''' Re-marks the positions stored by Selezione_Salva as selected without clearing the current
    ''' selection. Because positions are stored, adding, removing or reordering structures between
    ''' the two calls selects whatever now sits there. An index that no longer exists raises an
    ''' error that is skipped.
    ''' </summary>
    Public Sub Selezione_Carica()
        On Error Resume Next
        If selezione_listaguid Is Nothing OrElse selezione_listaguid.Count = 0 Then Exit Sub
        Dim k As Integer
        For Each k In selezione_listaguid.Keys
            With pEdificio.Livelli(k)
                For Each sk As Integer In selezione_listaguid(k)
                    .Strutture(sk).Grafica.Selezionata = True
                Next
            End With
        Next
    End Sub

    ''' <summary>
    ''' Collects the GUIDs of selected structures on every level, in level order and then list
    ''' order; the list is empty when nothing is selected.
    ''' </summary>
    Public Function Selezione_GetLista() As List(Of String)
        On Error Resume Next
        Selezione_GetLista = New List(Of String)
        Dim v As TERMOLOG.Archivi.ElementiGrafici.Struttura
        For u = 0 To pEdificio.Livelli.Count - 1
            For i = 0 To pEdificio.Livelli(u).Strutture.Count - 1
                v = pEdificio.Livelli(u).Strutture(i)
                If v.Grafica.Selezionata Then Selezione_GetLista.Add(v.GUID)
            Next
        Next
    End Function

    ''' <summary>
    ''' Returns True at the first selected item found. In plant mode it first checks plant objects
    ''' whose drawing level name matches the current level's name, compared in lower case. It then
    ''' checks the structures of the current level only.
    ''' </summary>
    Public Function Seleziona_QualcosaèSelezionato() As Boolean
        On Error Resume Next

        If OttimizzaPerImpianti Then
            For i = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Livelli_LivelloCorrente).Nome.ToLower Then
                    If pImpianto.collOggetti(i).Selezionato Then
                        Return True
                    End If
                End If
            Next
        End If
        ' This local shadows the class member of the same name set in selezione_MostraProprietà,
        ' so the loop leaves that member untouched.
        Dim StrutturaCorrente As TERMOLOG.Archivi.ElementiGrafici.Struttura
        For y = 0 To pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Count - 1
            StrutturaCorrente = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture(y)
            If StrutturaCorrente.Grafica.Selezionata Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Same test limited to structures of the given type on the current level; unlike the overload
    ''' above, it ignores plant objects.
    ''' </summary>
    Public Function Seleziona_QualcosaèSelezionato(ByVal tipo As ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI) As Boolean
        On Error Resume Next
        With pEdificio.Livelli(Livelli_LivelloCorrente)
            For Each s As ElementiGrafici.Struttura In .Strutture
                If s.Tipo = tipo Then
                    If s.Grafica.Selezionata Then Return True
                End If
            Next
        End With
        Return False
    End Function


    ''' <summary>
    ''' Attiva la selezione di tutte le strutture che hanno Tipo e idStruttura specificato
    ''' </summary>
    ''' <param name="TabellaDB">costante SETTING</param>
    ''' <param name="idDB">Nome generico stanza/facciata ecc.</param>
    ''' <param name="tipo">Tipo dell'oggetto da selezionare.</param>
    Public Sub Selezione_SelezionaStrutturaPerID(ByVal TabellaDB As String, ByVal idDB As Integer,
                                                 ByVal tipo As ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI,
                                                 ByVal listaidzone As List(Of Integer),
                                                 ByVal listagruppi As List(Of String),
                                                 ByVal listaesposizioni As List(Of String),
                                                 ByVal listaselezione As List(Of String),
                                                 ByVal nonselezionare As Boolean)
        On Error Resume Next
        Dim ss As Archivi.ElementiGrafici.Struttura 'StrutturaCorrente
        ' Each type is widened to one partner type. Pavimento and SlaiderPavimento match each
        ' other. Cupolino also takes Ponte, Parete takes PareteConfinante and Copertura takes
        ' Solaio, one way only, so a call with Ponte matches only Ponte.
        Dim tipopareggiato As ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
        If tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento Then
            tipopareggiato = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SlaiderPavimento
        ElseIf tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SlaiderPavimento Then
            tipopareggiato = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento
        ElseIf tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Cupolino Then
            tipopareggiato = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte
        ElseIf tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete Then
            tipopareggiato = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteConfinante
        ElseIf tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura Then
            tipopareggiato = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Solaio
        Else
            tipopareggiato = tipo
        End If
        Dim listaggruppo() As String

        Dim filtroZone, filtroGruppi, filtroEsposizioni, filtroselezione As Boolean
        ' The zone filter is on whenever a list is passed, even an empty one, which then excludes
        ' every structure; the other three filters are on only for non-empty lists.
        filtroZone = Not (listaidzone Is Nothing)
        filtroGruppi = Not (listagruppi Is Nothing OrElse listagruppi.Count = 0)
        filtroEsposizioni = Not (listaesposizioni Is Nothing OrElse listaesposizioni.Count = 0)
        filtroselezione = Not (listaselezione Is Nothing OrElse listaselezione.Count = 0)
        Dim mnn As Boolean

        ' Every level is scanned, not just the current one. A structure must pass each active
        ' filter before the type, table and id test.
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            For j As Integer = 0 To pEdificio.Livelli(i).Strutture.Count - 1
                ss = pEdificio.Livelli(i).Strutture(j)

                If filtroZone Then 'Filtro su zone
                    If Not listaidzone.Contains(CInt(ss.idZona)) Then
                        Continue For
                    End If
                End If

                If filtroGruppi Then 'Filtro su gruppi
                    mnn = False
                    ' A structure passes only if each of its semicolon-separated groups is in
                    ' listagruppi: with groups "A;B" and listagruppi {"A"}, B is missing, so the
                    ' structure is skipped.
                    listaggruppo = ss.Grafica.Gruppo.Split(";")
                    For g As Integer = 0 To listaggruppo.Length - 1
                        If Not listagruppi.Contains(listaggruppo(g)) Then
                            mnn = True
                        End If
                    Next
                    If mnn Then Continue For
                End If

                If filtroEsposizioni Then 'Filtro su esposizioni
                    If Not listaesposizioni.Contains(ss.Orientamento) Then
                        Continue For
                    End If
                End If

                If filtroselezione Then 'Filtro su selezione
                    If Not listaselezione.Contains(ss.GUID) Then
                        Continue For
                    End If
                End If

                ' A match on type or partner type, table name and id always sets Intervento. It
                ' also sets the selection flag unless nonselezionare is True, which lets callers
                ' mark records without touching the selection.
                If (ss.Tipo = tipo OrElse ss.Tipo = tipopareggiato) Then
                    If CStr(ss.TabellaDB) = CStr(TabellaDB) Then
                        If ss.idDb = idDB Then
                            If Not nonselezionare Then
                                ss.Grafica.Selezionata = True
                            End If
                            ss.Intervento = True
                        End If
                    End If
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Applies the current mode to the selection using the two clicked points. Copy and cut
    ''' translate by (x2-x1, y2-y1). Rotate and mirror duplicate with a zero offset and then
    ''' transform around the clicks. An undo snapshot is pushed first and removed again with
    ''' Undo_KillLast when duplication yields nothing.
    ''' </summary>
    Public Sub Selezione_TagliaCopiaSpostaRuota(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        On Error Resume Next
        Dim dx As Single, dy As Single
        Dim e_Copia As Boolean, e_Ruota As Boolean, e_Taglia As Boolean, e_Specchia As Boolean

        e_Copia = p_Modo = E_MODO.E_COPIA
        e_Ruota = p_Modo = E_MODO.E_RUOTA
        e_Taglia = p_Modo = E_MODO.E_TAGLIA
        e_Specchia = p_Modo = E_MODO.E_SPECCHIA

        If e_Copia Or e_Taglia Then
            dx = x2 - x1
            dy = y2 - y1
        End If

        ' With a single click the rotation angle is typed in a dialog, asked before anything is
        ' pushed or cut, so cancelling leaves the drawing as it was.
        Dim angoloDigitato As Single
        If e_Ruota AndAlso pListaCLIC.Count = 1 Then
            Using Ruota As New frmRuota
                If Not Ruota.ShowDialog = Windows.Forms.DialogResult.OK Then
                    pListaCLIC.Clear()
                    Modo_Cambia(E_MODO.E_SELEZIONA)
                    Exit Sub
                End If
                angoloDigitato = Ruota.Angolo
            End Using
        End If

        Undo_Push(True)

        If OttimizzaPerImpianti Then
            Dim impiantocopiato As Archivi.clImpianto2
            ' In plant mode plant objects are duplicated instead of structures; cut and rotate
            ' both pass True as the fifth argument of Duplica.
            impiantocopiato = pImpianto.Duplica(LivelloCorrente, True, dx, dy, e_Taglia Or p_Modo = E_MODO.E_RUOTA)
            If impiantocopiato.collOggetti.Count > 0 Then
                If e_Ruota Then
                    Dim rAngolo As Single
                    ' With a single click the angle is the one typed in the dialog above.
                    If pListaCLIC.Count = 1 Then
                        rAngolo = angoloDigitato
                    Else
                        ' With two clicks the angle comes from the first selected structure. vb is
                        ' its first edge, from Punti(0) to Punti(1), and Mov becomes vb minus the
                        ' click displacement. Example: vb = (1,0) and clicks from (0,0) to (0,1)
                        ' give Mov = (1,-1), which is 45 degrees from vb once radians are
                        ' converted.
                        Dim vPrima As TERMOLOG.Archivi.ElementiGrafici.Struttura
                        vPrima = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(pGUIDPrimaStrutturaSelezionata)
                        Dim vb As New Vector2D(New Point2D(vPrima.Grafica.Punti(0).X, vPrima.Grafica.Punti(0).Y), New Point2D(vPrima.Grafica.Punti(1).X, vPrima.Grafica.Punti(1).Y))
                        Dim Mov As New Vector2D(New Point2D(x1, y1), New Point2D(x2, y2))
                        Mov.X = vb.X - Mov.X
                        Mov.Y = vb.Y - Mov.Y
                        rAngolo = Vector2D.AngleBetween(vb, Mov) * 180 / Math.PI 'Lasciare così
                    End If

                    For i = 0 To impiantocopiato.collOggetti.Count - 1
                        ' Each copy is rotated about the first click (x1, y1).
                        impiantocopiato.collOggetti(i).istanzaDisegno.ruota(x1, y1, rAngolo)
                    Next
                ElseIf e_Specchia Then
                    For i = 0 To impiantocopiato.collOggetti.Count - 1
                        Dim v As New WW.Math.Vector2D(0, 1)
                        ' Mirrored across the line through the two clicks; panels also mirror
                        ' their own data through clPannello.
                        impiantocopiato.collOggetti(i).istanzaDisegno.Specchia(x1, y1, x2, y2)
                        If impiantocopiato.collOggetti(i).isPannello Then
                            CType(impiantocopiato.collOggetti(i), Archivi.clPannello).Specchia(x1, y1, x2, y2)
                        End If
                    Next
                End If
                ' Copies are appended only after they have been transformed; then the clicks are
                ' cleared and the tree refreshed. In the structure branch the same clean-up
                ' happens inside Selezione_AggiungeStruttureCopiate.
                pImpianto.collOggetti.AddRange(impiantocopiato.collOggetti.ToArray)
                pListaCLIC.Clear()
                Edificio_AggiornaAlbero()
                Modo_Cambia(E_MODO.E_SELEZIONA)
            Else
                ' Nothing was duplicated, so the snapshot pushed above is removed; the mode and
                ' click list are left as they were.
                Undo_KillLast()
            End If
        Else
            Dim strutturecopiate As TERMOLOG.Archivi.ElementiGrafici.Strutture
            strutturecopiate = pEdificio.Livelli(LivelloCorrente).Strutture.Duplica(LivelloCorrente, True, dx, dy, e_Taglia Or p_Modo = E_MODO.E_RUOTA, -1, True, Nothing)
            If strutturecopiate.Count > 0 Then
                If e_Ruota Then
                    Dim rAngolo As Single
                    If pListaCLIC.Count = 1 Then
                        rAngolo = angoloDigitato
                    Else
                        ' Same angle derivation as in the plant branch above.
                        Dim vPrima As TERMOLOG.Archivi.ElementiGrafici.Struttura
                        vPrima = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(pGUIDPrimaStrutturaSelezionata)
                        Dim vb As New Vector2D(New Point2D(vPrima.Grafica.Punti(0).X, vPrima.Grafica.Punti(0).Y), New Point2D(vPrima.Grafica.Punti(1).X, vPrima.Grafica.Punti(1).Y))
                        Dim Mov As New Vector2D(New Point2D(x1, y1), New Point2D(x2, y2))
                        Mov.X = vb.X - Mov.X
                        Mov.Y = vb.Y - Mov.Y
                        rAngolo = Vector2D.AngleBetween(vb, Mov) * 180 / Math.PI 'Lasciare così
                    End If

                    For i = 0 To strutturecopiate.Count - 1
                        strutturecopiate(i).ruota(x1, y1, rAngolo)
                    Next
                ElseIf e_Specchia Then
                    For i = 0 To strutturecopiate.Count - 1
                        strutturecopiate(i).Specchia(x1, y1, x2, y2)

                        ' Cupolino and Architrave keep their position as a distance from the
                        ' host's P1, and after mirroring it is measured from the other end: a host
                        ' of length 5 and a distance of 1.2 give 3.8. The host is looked up among
                        ' the copies only, so an opening whose host was not copied keeps its
                        ' distance.
                        If strutturecopiate(i).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Cupolino Or
                                strutturecopiate(i).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Architrave Then
                            Dim strutturaafiancoogetto As Archivi.ElementiGrafici.Struttura
                            strutturaafiancoogetto = strutturecopiate.Find(strutturecopiate(i).GUIDMadre)
                            If Not strutturaafiancoogetto Is Nothing Then
                                strutturecopiate(i).DistanzadaP1 = strutturaafiancoogetto.Grafica.Lunghezza - strutturecopiate(i).DistanzadaP1
                            End If

                        End If


                    Next
                End If

                ' Adds the copies to the current level and repairs host links, zones, codes and
                ' Verso there.
                Selezione_AggiungeStruttureCopiate(strutturecopiate)

                Modo_Cambia(E_MODO.E_SELEZIONA)
            Else
                Undo_KillLast()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Merges copied structures into the current level, then makes one pass over every structure on
    ''' that level, not only the new copies. Structures that cannot stay on this level are collected
    ''' during the pass and removed after it.
    ''' </summary>
    Private Sub Selezione_AggiungeStruttureCopiate(ByVal strutturecopiate As Archivi.ElementiGrafici.Strutture)
        On Error Resume Next
        Dim GuidStrutturaPiuVicina As String
        Dim DistanzadaP1 As Single

        ' Mirrored roofs lose their parametric description and are flagged as having manual
        ' coordinates.
        If p_Modo = IG.E_MODO.E_SPECCHIA Then
            For Each v As Archivi.ElementiGrafici.Struttura In strutturecopiate
                If v.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura Then
                    v.ParametriCopertura = ""
                    v.Grafica.coordinateCoperturaManuali = True
                End If
            Next
        End If

        pEdificio.Livelli(LivelloCorrente).Strutture.AddRange(strutturecopiate.ToArray)

        GuidStrutturaPiuVicina = ""
        Dim futurastruttureinterrate As New List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
        Dim futurastruttureapiano As New List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
        For Each sc As TERMOLOG.Archivi.ElementiGrafici.Struttura In pEdificio.Livelli(LivelloCorrente).Strutture
            Select Case True
                Case sc.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Contenitore
                    ' A Contenitore on a level other than 0 is added to level 0 and later removed
                    ' from this level, which moves it.
                    If LivelloCorrente <> 0.0 Then
                        'Il contenitore non può essere sotto terra
                        pEdificio.Livelli(0).Strutture.Add(sc)
                        futurastruttureinterrate.Add(sc)
                    End If
                ' When pSostenibilita is set, MuroContro, Pavimento and SlaiderPavimento
                ' structures are removed from this level without being added anywhere else.
                Case sc.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MuroContro
                    If pSostenibilita Then
                        futurastruttureinterrate.Add(sc)
                    End If
                Case sc.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento
                    If pSostenibilita Then
                        futurastruttureinterrate.Add(sc)
                    End If
                Case sc.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SlaiderPavimento
                    If pSostenibilita Then
                        futurastruttureinterrate.Add(sc)
                    End If
                Case sc.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Cupolino, sc.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Architrave
                    'Trova struttura madre:
                    If pEdificio.Livelli(LivelloCorrente).Strutture.Find(sc.GUIDMadre) Is Nothing Then

                        'Questa operazione e' identica a quella fatta in se_cliccato_guid, trova_puntoinXY
                        Dim vici_x As Single
                        Dim vici_y As Single
                        vici_x = sc.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value.X
                        vici_y = sc.Grafica.GetPoligono(0, 0, Nothing, False, False).GetCentroid.Value.Y
                        hitTest_SonoSuUnaOpacaAtXY(vici_x, vici_y, GuidStrutturaPiuVicina, DistanzadaP1, True, False, False)
                        If GuidStrutturaPiuVicina <> "" Then
                            sc.GUIDMadre = GuidStrutturaPiuVicina
                            sc.DistanzadaP1 = DistanzadaP1
                        Else
                            futurastruttureinterrate.Add(sc)
                        End If
                    End If
                Case sc.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ambiente
                    ' An empty Codice gets a new room name first. A zone id that matches none of
                    ' the project zones 1 to gb_numZone falls back to 1: with zones {1, 3}, an
                    ' idZona of 7 becomes 1.
                    If sc.Codice = "" Then
                        sc.Codice = pEdificio.Livelli(LivelloCorrente).Strutture.GetNomeLocaleNuovo("")
                    End If
                    Dim zi As Integer
                    zi = 1
                    For c = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                        If progettoCorrente.IstanzaProprieta.gb_Zone(c).id = sc.idZona Then
                            zi = progettoCorrente.IstanzaProprieta.gb_Zone(c).id
                            Exit For
                        End If
                    Next
                    sc.idZona = zi

                Case sc.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
                    Dim DD As Integer
                    DD = 0

            End Select
            ' For structures with VersoZNR set, Verso is rewritten from TipoZNR 0, 1 or 2; any
            ' other value leaves Verso as it was.
            If sc.VersoZNR AndAlso sc.isStruttura Then
                Select Case sc.TipoZNR
                    Case 0 '"Non idoneo alla permanenza delle persone" '"Volume non abitabile"
                        sc.Verso = "Ambiente non climatizzato"
                    Case 1 '"Idoneo alla permanenza delle persone" ' "Volume abitabile"
                        sc.Verso = "locale interno alla zona"
                    Case 2 '"Edificio confinante... si usa il tipofine" 'ambiente a temperatura nota... locale riscaldato
                        sc.Verso = "edificio confinante riscaldato"
                End Select
            End If
        Next
        ' Removal waits until the For Each over this same collection has ended, so the collection
        ' is not changed while it is being enumerated.
        If futurastruttureinterrate.Count > 0 Then
            For Each str As ElementiGrafici.Struttura In futurastruttureinterrate
                pEdificio.Livelli(LivelloCorrente).Strutture.Remove(str)
            Next
        End If


        pListaCLIC.Clear()
        ' CalcolaCodici runs once, after all additions and removals.
        pEdificio.CalcolaCodici()
        Edificio_AggiornaAlbero()

    End Sub

    ''' <summary>
    ''' Saves the style control's settings with Registra, then replaces the caller's variable with a
    ''' clone of its dove. When the control has not been created, dove is returned unchanged.
    ''' </summary>
    Public Sub Interfaccia_LeggiImpostazioniGrafiche(ByRef dove As ElementiGrafici.Primitiva)
        On Error Resume Next
        If Not ctrStileStruttura1 Is Nothing Then
            ctrStileStruttura1.Registra()
            dove = ctrStileStruttura1.dove.Clone
        End If
    End Sub


End Class

End Namespace
