' Detects thermal bridges on one building level from the plan geometry and records them in two
' ways. Most become new bridge structures through PontiTermici_AggiungiVerticale,
' PontiTermici_AggiungiOrizzontale and PontiTermici_AggiungiOrizzontale2; windows and skylights
' instead get linear associations written to the database. The single method runs in a fixed
' order: optional removal of earlier wizard results, a refresh of room data, collection of room,
' floor, ceiling and roof polygons, then three passes over the level's structures. Wizard settings
' on clGlobal.prog.Wizard decide which categories are active and their bridge id, colour and
' group. A shared pair list keeps two walls from receiving a second vertical bridge, and anomalies
' are shown in one message at the end.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.ElementiGrafici
Imports WW.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports WW.Math.Geometry


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Individua automaticamente i ponti termici come incroci tra le strutture in pianta
    ''' </summary>
    Public Sub PontiTermici_IdentificaDalDisegno(soloSelezione As Boolean, soloEsterno As Boolean, qualeLivello As Integer, faiUndo As Boolean, eliminaPonti As Boolean)
        ' With On Error Resume Next, any failing statement (a missing dictionary key, a Nothing
        ' object, a database error) is skipped and execution goes on with the next one, so one bad
        ' structure does not stop the scan; variables that the skipped statement would have set
        ' keep their earlier values.
        On Error Resume Next
        Dim ptP1 As PointF, ptP2 As PointF, ptQ1 As PointF, ptQ2 As PointF
        Dim undoEseguito As Boolean
        Dim valore As Single
        ' These hold, for the wall examined in the wall-junction pass, the position and effective
        ' height of the first junction found near its P1 end (names with 1) and near its P2 end;
        ' they are overwritten only when a side's first junction is found.
        Dim ptP1_xpro As Single, ptP1Y_xpro As Single, ptP2_xpro As Single, ptP2Y_xpro As Single, hit_Sopra_eff_xpro As Single, hit_Sotto_eff_xpro As Single
        ' A level of -1 is replaced by the current one, so every later access to pEdificio.Livelli
        ' uses a real index.
        If qualeLivello = -1 Then qualeLivello = Livelli_LivelloCorrente()

        ' Removal of earlier automatic results. Wizard bridges are dropped only for categories
        ' whose wizard setting is not -1, so a disabled category keeps the bridges it already has.
        ' For windows and skylights the Tipo 4 associations are removed from the database instead.
        If eliminaPonti = True Then
            ' Bridges to drop are gathered first and removed after the index loop, because
            ' removing inside it would shift later items down, so some would be skipped and the
            ' loop would run past the end.
            Dim struttCancellate As New List(Of Struttura)
            For indstr As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                If pEdificio.Livelli(qualeLivello).Strutture(indstr).IsPonte = True Then
                    ' Each wizard category has its own setting; -1 marks it as not handled by the
                    ' wizard, and bridges of that category survive the cleanup.
                    Select Case pEdificio.Livelli(qualeLivello).Strutture(indstr).categoriaWizardPonti
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Esterni
                            If clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Interni
                            If clGlobal.prog.Wizard.IG_Ponti_AngoliInterni <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pareti_Interne
                            If clGlobal.prog.Wizard.IG_Ponti_PareteInterna <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pavimenti
                            If clGlobal.prog.Wizard.IG_Ponti_Pavimenti <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pilastri_pareti
                            If clGlobal.prog.Wizard.IG_Ponti_Pilastri <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                        Case Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Soffitti
                            If clGlobal.prog.Wizard.IG_Ponti_Soffitti <> -1 Then
                                struttCancellate.Add(pEdificio.Livelli(qualeLivello).Strutture(indstr))
                            End If
                    End Select
                Else
                    If pEdificio.Livelli(qualeLivello).Strutture(indstr).IsFinestra(False) = True Then
                        ' When window handling is disabled, the window's stored associations are
                        ' left as they are.
                        If clGlobal.prog.Wizard.IG_Ponti_Serramenti = -1 Then
                            Continue For
                        End If

                        ' Dictionary key format is '<structure type>|<database id>'; the same
                        ' FINESTRA-type key is built for skylights here and in the third pass.
                        Dim chiave As String = String.Format("{0}|{1}", Archivi.clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.FINESTRA.ToString, pEdificio.Livelli(qualeLivello).Strutture(indstr).idDb.ToString)
                        ' Only windows whose catalogue entry has haPonteAssociato set lose their
                        ' Tipo 4 associations here, while the third pass adds one only when that
                        ' flag is False.
                        If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).haPonteAssociato = True Then
                            Dim almenoUna As Boolean = False
                            ' The full window record is loaded from nomeDBRel by idDb so its
                            ' association list can be edited and written back.
                            Dim un_finestra As New Elementi.Finestra(nomeDBRel, clGlobal.prog, clGlobal.folderTemp)
                            un_finestra.RetrieveFromId(nomeDBRel, pEdificio.Livelli(qualeLivello).Strutture(indstr).idDb)
                            ' Walking the list backwards lets Remove take an item without shifting
                            ' the ones still to be visited.
                            For indstrassoc As Integer = un_finestra.Finestre_Associazioni.Count - 1 To 0 Step -1
                                ' Tipo 4 is the association kind the third pass writes for a
                                ' window's perimeter bridge.
                                If un_finestra.Finestre_Associazioni.Item(indstrassoc).Tipo = 4 Then
                                    un_finestra.Finestre_Associazioni.Remove(un_finestra.Finestre_Associazioni.Item(indstrassoc))
                                    almenoUna = True
                                End If
                            Next
                            ' The window is written back only when at least one association was
                            ' removed, so unchanged windows cause no database write.
                            If almenoUna = True Then
                                un_finestra.writeOnDB(nomeDBRel)
                            End If
                        End If
                    Else
                        ' Skylights follow the same rule as windows but are gated by the skylight
                        ' wizard setting.
                        If pEdificio.Livelli(qualeLivello).Strutture(indstr).IsLucernario = True Then
                            If clGlobal.prog.Wizard.IG_Ponti_Lucernari = -1 Then
                                Continue For
                            End If

                            Dim chiave As String = String.Format("{0}|{1}", Archivi.clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.FINESTRA.ToString, pEdificio.Livelli(qualeLivello).Strutture(indstr).idDb.ToString)
                            If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).haPonteAssociato = True Then
                                Dim almenoUna As Boolean = False
                                Dim un_lucernario As New Elementi.Finestra(nomeDBRel, clGlobal.prog, clGlobal.folderTemp)
                                un_lucernario.RetrieveFromId(nomeDBRel, pEdificio.Livelli(qualeLivello).Strutture(indstr).idDb)
                                For indstrassoc As Integer = un_lucernario.Finestre_Associazioni.Count - 1 To 0 Step -1
                                    If un_lucernario.Finestre_Associazioni.Item(indstrassoc).Tipo = 4 Then
                                        un_lucernario.Finestre_Associazioni.Remove(un_lucernario.Finestre_Associazioni.Item(indstrassoc))
                                        almenoUna = True
                                    End If
                                Next
                                If almenoUna = True Then
                                    un_lucernario.writeOnDB(nomeDBRel)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Removal is by reference, not by index, so the order of struttCancellate does not
            ' matter.
            For indstr As Integer = 0 To struttCancellate.Count - 1
                pEdificio.Livelli(qualeLivello).Strutture.Remove(struttCancellate.Item(indstr))
            Next

            ' Called only when the cleanup ran, after the bridge structures are already gone from
            ' the level.
            clDati.AggiornaStrutture(pFolderTemp, progettoCorrente)
        End If

        'Barra avanzamento
        Dim frmst As New Strumenti.frmStatus
        frmst.Text = My.Resources.Individuo_i_ponti_termici_vert
        ' The bar has four steps; it is advanced after the data refresh, after polygon collection
        ' and after the detection passes.
        frmst.ProgressBar1.Maximum = 4
        frmst.Show()
        ' DoEvents lets the status window paint before the long synchronous work that follows.
        System.Windows.Forms.Application.DoEvents()

        ' Run before the scans, which read each wall's room link (GUIDLocale) and its H1 and H2
        ' heights.
        Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
        Dispersioni_AssociaStruttureLocale()
        frmst.ProgressBar1.PerformStep()
        System.Windows.Forms.Application.DoEvents()

        ' toscarta, the opposite of AlNetto, is handed to every GetP1P2 call, so the wall
        ' endpoints used by the corner and junction checks depend on the AlNetto setting.
        Dim toscarta As Boolean = Not (AlNetto)
        ' Two points count as the same when both their X and their Y differ by less than 0.001;
        ' for example (2.0000, 3.0000) and (2.0004, 2.9995) match, while (2.0000, 3.0000) and
        ' (2.0015, 3.0000) do not.
        Const epsilon As Single = 0.001
        Dim esaminata As New Dictionary(Of PointF, Integer)
        ' Holds wall pairs as 'GUIDX;GUIDY', added in both orders. Once a vertical bridge is
        ' placed between two walls, neither the junction pass nor the corner checks place another
        ' for the same pair, whichever wall is examined first.
        Dim tmpPT As New List(Of String)
        Dim struttX As Struttura, struttY As Struttura, struttLocale As Struttura
        ' String form of the exterior direction, compared directly against each structure's Verso.
        Dim VersoEste As String = Archivi.clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.Verso_est)
        Dim messAnomalie As String = ""
        Dim quotaX As Single, quotaY As Single
        ' Directions that exclude a structure from the scans: the exterior plus every gb_ZoneNon
        ' entry with TipoZNR 2, read from index 1 to gb_numZoneNon inclusive, all lower-cased.
        ' List.Contains compares strings exactly, so a Verso matches only in that lower-case form.
        Dim struttLocaliNoVuoti As New List(Of String)
        struttLocaliNoVuoti.Add(clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.Verso_est).ToLower)
        For inz As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            If progettoCorrente.IstanzaProprieta.gb_ZoneNon(inz).TipoZNR = 2 Then
                struttLocaliNoVuoti.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(inz).Nome.ToLower)
            End If
        Next
        ' Point markers on the level, keyed by structure index; a corner whose endpoint equals one
        ' of these points gets no corner bridge.
        Dim grafSoloPunti As New Dictionary(Of Integer, PointF)
        ' Rooms (LOCALE) by GUID. Walls and windows reach their room through this dictionary, and
        ' a structure whose room is missing from it is skipped.
        Dim strutturePerDizionarioGuid As New Dictionary(Of String, Struttura)
        ' Room outlines by GUID, used to classify corners when AlNetto is True.
        Dim grafPareteEsternoOstruttura As New Dictionary(Of String, WW.Math.Geometry.Polygon2D)
        ' Floor polygons include CONTROTERRA as well as PAVIMENTO; both lead to wall-floor
        ' bridges.
        Dim polInterniPavimento As New Dictionary(Of String, WW.Math.Geometry.Polygon2D)
        Dim polInterniSoffitto As New Dictionary(Of String, WW.Math.Geometry.Polygon2D)
        Dim polCopertura As New Dictionary(Of String, WW.Math.Geometry.Polygon2D)
        ' Roof structures under the same GUID as in polCopertura, needed to compute roof heights
        ' at wall endpoints.
        Dim struttureCopertura As New Dictionary(Of String, Struttura)

        ' Floors, ceilings and roofs are collected before the Verso filter, so they are kept
        ' whatever their direction, while rooms and point markers are collected only when their
        ' Verso is empty or not listed. Dictionary.Add raises on a duplicate GUID, and On Error
        ' Resume Next then drops the later entry.
        For indstrut As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
            struttX = pEdificio.Livelli(qualeLivello).Strutture(indstrut)
            Select Case struttX.Tipo
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
                    polInterniSoffitto.Add(struttX.GUID, struttX.Grafica.GetPoligono)
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.CONTROTERRA
                    polInterniPavimento.Add(struttX.GUID, struttX.Grafica.GetPoligono)
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                    polCopertura.Add(struttX.GUID, struttX.Grafica.GetPoligono)
                    struttureCopertura.Add(struttX.GUID, struttX)
            End Select

            If struttX.Verso <> "" AndAlso struttLocaliNoVuoti.Contains(struttX.Verso) = True Then Continue For
            Select Case struttX.Tipo
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.soloPUNTO
                    ' Only the first point of a marker's graphic is kept.
                    grafSoloPunti.Add(indstrut, struttX.Grafica.Punti.Item(0))
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
                    strutturePerDizionarioGuid.Add(struttX.GUID, struttX)
                    grafPareteEsternoOstruttura.Add(struttX.GUID, struttX.Grafica.GetPoligono)
            End Select
        Next

        frmst.ProgressBar1.PerformStep()
        System.Windows.Forms.Application.DoEvents()

        ' Last index before any bridge is added; it is passed to every vertical-bridge call. VB
        ' evaluates a For loop's upper bound once, so structures appended during a pass are not
        ' visited by that pass.
        Dim max_strut As Integer = pEdificio.Livelli(qualeLivello).Strutture.Count - 1

        ' Without any room the passes cannot link walls to rooms, so nothing is detected and a
        ' message naming the level is shown instead.
        If strutturePerDizionarioGuid.Count > 0 Then
            Dim verificaSovrastanti As Boolean, verificaSottostanti As Boolean
            Dim hImp As Single, hit_SopraEff As Single, hit_SottoEff As Single, hit_Sotto As Single, hit_Sopra As Single, hit_Sotto_ini As Single, hit_Sopra_ini As Single, h_muro_endp1s As Single, h_muro_endp2s As Single
            Dim indnuovopt As Integer
            Dim coloreOR As Color
            Dim importanza As Struttura.E_CATEGORIA_PONTE_WIZARD
            Dim gruppomio As String = ""
            Dim centroideLocale As Point2D
            Dim polPiano_muroX As WW.Math.Geometry.Polygon2D, polPiano_muroY As WW.Math.Geometry.Polygon2D
            Dim vettGuidlocale() As String

            ' With a wizard group name, every bridge goes into that group; without one, each
            ' category uses its own default group name, set just before that category's bridges
            ' are created.
            Dim usaGruppo As Boolean = clGlobal.prog.Wizard.IG_Ponti_Gruppo <> ""
            If clGlobal.prog.Wizard.IG_Ponti_Gruppo <> "" Then gruppomio = clGlobal.prog.Wizard.IG_Ponti_Gruppo
            If usaGruppo = False Then gruppomio = "PT Pareti interne"
            indnuovopt = clGlobal.prog.Wizard.IG_Ponti_PareteInterna
            coloreOR = clGlobal.prog.Wizard.IG_Ponti_PareteInterna_colore
            ' Only a positive setting creates wall-junction bridges; the setting itself is passed
            ' on to the add call.
            Dim deve_nuovopt As Boolean = indnuovopt > 0

            Dim primoBlocco As String
            Dim almeno_una As Boolean, fl As Boolean

            ' ptP1_str and ptP2_str collect, as 'GUID|GUID|', the partitions meeting the current
            ' wall nearer its P1 end and nearer its P2 end; verificaSopra and verificaSotto record
            ' that each side had at least one.
            Dim ptP1_str As String, ptP2_str As String, verificaSopra As Boolean, verificaSotto As Boolean, l_segmObbligat As Double, l_segmAggiunto As Double
            Dim PtmedioMuroX As Double, PtmedioMuroY As Double
            Dim segmento As WW.Math.Geometry.Segment2D
            ' First pass, wall junctions. Each wall X that passes the Verso tests is compared with
            ' every other wall Y whose Verso is neither VersoEste nor listed. At most one vertical
            ' bridge is placed near each end of X, listing every Y met on that side.
            For indstrut As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                struttX = pEdificio.Livelli(qualeLivello).Strutture(indstrut)
                If struttX.Verso <> "" AndAlso struttLocaliNoVuoti.Contains(struttX.Verso) = True Then Continue For
                Select Case struttX.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE
                        ' A wall without a room link is reported through messAnomalie and skipped;
                        ' the message is shown once at the end.
                        If struttX.GUIDLocale = "" Then
                            messAnomalie = My.Resources.Alcune_strutture_sono_state_sc
                            Continue For
                        End If
                        ' soloSelezione limits the scan to selected walls and soloEsterno to walls
                        ' that disperse toward the exterior; the same filters are applied to the
                        ' partner wall Y.
                        If soloSelezione = True AndAlso struttX.Grafica.Selezionata = False Then Continue For
                        If soloEsterno = True AndAlso struttX.DisperdeVersoEsterno = False Then Continue For

                        ' GUIDLocale may hold several room GUIDs separated by ';', and only the
                        ' first is used to find the room.
                        vettGuidlocale = struttX.GUIDLocale.Split(";")

                        If strutturePerDizionarioGuid.ContainsKey(vettGuidlocale(0)) = True Then
                            struttLocale = strutturePerDizionarioGuid.Item(vettGuidlocale(0))
                        Else
                            Continue For
                        End If
                        centroideLocale = struttLocale.Grafica.GetPoligono.GetCentroid.Value

                        ' Only walls whose Verso is VersoEste or a listed name go on; listed names
                        ' were already skipped at the top of the loop.
                        If struttX.Verso <> VersoEste AndAlso struttLocaliNoVuoti.Contains(struttX.Verso) = False Then Continue For
                        ' GetP1P2 returns the wall's two reference endpoints in ptP1 and ptP2,
                        ' computed against the room's outline points; these decide which end a
                        ' junction is assigned to.
                        struttX.Grafica.GetP1P2(ptP1, ptP2, toscarta, struttLocale.Grafica.Punti)

                        ' Reset for each wall X, since these accumulate across all partner walls
                        ' Y.
                        ptP1_str = "" : ptP2_str = "" : verificaSopra = False : verificaSotto = False
                        For indstrx As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                            ' A wall is never paired with itself.
                            If indstrx = indstrut Then Continue For
                            struttY = pEdificio.Livelli(qualeLivello).Strutture(indstrx)
                            If (soloSelezione = False OrElse struttY.Grafica.Selezionata = True) AndAlso struttY.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE AndAlso struttX.GUIDLocale <> "" Then
                                If soloEsterno = True AndAlso struttY.DisperdeVersoEsterno = False Then Continue For

                                ' Y's Verso must be neither VersoEste nor a listed name.
                                If struttY.Verso <> VersoEste AndAlso struttLocaliNoVuoti.Contains(struttY.Verso) = False Then

                                    ' Unlike X, Y's room is looked up with its whole GUIDLocale
                                    ' string, and a Y without a matching room is ignored.
                                    If strutturePerDizionarioGuid.ContainsKey(struttY.GUIDLocale) = True Then
                                        struttLocale = strutturePerDizionarioGuid.Item(struttY.GUIDLocale)
                                    Else
                                        Continue For
                                    End If

                                    ' Trimmed outlines are compared vertex by vertex; a shared
                                    ' vertex within epsilon means the two walls touch in plan.
                                    polPiano_muroX = struttX.Grafica.GetPoligonoTrimmato
                                    polPiano_muroY = struttY.Grafica.GetPoligonoTrimmato
                                    verificaSovrastanti = False
                                    For indVertX As Integer = 0 To polPiano_muroX.Count - 1
                                        For indVertY As Integer = 0 To polPiano_muroY.Count - 1
                                            ' With Allineamento 1 on X, the midpoints of X's edges
                                            ' are matched against Y's vertices instead of X's own
                                            ' vertices, and the last vertex, having no following
                                            ' one, gets no new comparison. Example: an X edge
                                            ' (0,0)-(0.30,0) has midpoint (0.15,0), which matches
                                            ' a Y vertex at (0.1505,0).
                                            If struttX.Allineamento = 1 Then
                                                If indVertX < polPiano_muroX.Count - 1 Then
                                                    PtmedioMuroX = (polPiano_muroX.Item(indVertX).X + polPiano_muroX.Item(indVertX + 1).X) / 2
                                                    PtmedioMuroY = (polPiano_muroX.Item(indVertX).Y + polPiano_muroX.Item(indVertX + 1).Y) / 2
                                                    verificaSovrastanti = (Math.Abs(PtmedioMuroX - polPiano_muroY.Item(indVertY).X) < epsilon AndAlso Math.Abs(PtmedioMuroY - polPiano_muroY.Item(indVertY).Y) < epsilon)
                                                End If
                                            Else
                                                verificaSovrastanti = (Math.Abs(polPiano_muroX.Item(indVertX).X - polPiano_muroY.Item(indVertY).X) < epsilon AndAlso Math.Abs(polPiano_muroX.Item(indVertX).Y - polPiano_muroY.Item(indVertY).Y) < epsilon)
                                            End If
                                            ' Vertical overlap test: X spans from its HSotto up by
                                            ' its wall height, and Y likewise. Both differences
                                            ' must be positive, and the smaller is kept. Example:
                                            ' X from 0 to 2.7 and Y from 1.0 to 3.0 give 1.7 and
                                            ' 3.0, so 1.7; Y starting at 3.0 gives -0.3, and the
                                            ' pair is skipped.
                                            If verificaSovrastanti = True Then
                                                hit_SopraEff = 0
                                                hit_Sotto = struttX.HSotto
                                                hit_Sotto_ini = struttY.HSotto
                                                hit_Sopra = hit_Sotto + struttX.getHMuroAtP(New PointF(CSng(polPiano_muroX(indVertX).X), CSng(polPiano_muroX(indVertX).Y)))
                                                ' Y's height is read at X's vertex, not at its own,
                                                ' so both walls are measured at the same plan
                                                ' position.
                                                hit_Sopra_ini = hit_Sotto_ini + struttY.getHMuroAtP(New PointF(CSng(polPiano_muroX(indVertX).X), CSng(polPiano_muroX(indVertX).Y)))
                                                h_muro_endp1s = hit_Sopra - hit_Sotto_ini
                                                h_muro_endp2s = hit_Sopra_ini - hit_Sotto
                                                If h_muro_endp1s > 0 AndAlso h_muro_endp2s > 0 Then
                                                    hit_SopraEff = Math.Min(h_muro_endp1s, h_muro_endp2s)
                                                Else
                                                    Continue For
                                                End If
                                                ' A pair already bridged, in either order, is
                                                ' skipped.
                                                If tmpPT.Contains(struttX.GUID & ";" & struttY.GUID) = True Then Continue For
                                                tmpPT.Add(struttX.GUID & ";" & struttY.GUID)
                                                tmpPT.Add(struttY.GUID & ";" & struttX.GUID)
                                                l_segmObbligat = 0 : l_segmAggiunto = 0

                                                ' The junction belongs to the end of X nearer Y's
                                                ' matched vertex, and equal distances go to the P2
                                                ' side. Example: with P1 (0,0), P2 (5,0) and a
                                                ' vertex at (0.2,0.1), the distances are 0.22
                                                ' against 4.80, so the junction goes to the P1 side.
                                                segmento = New WW.Math.Geometry.Segment2D(ptP1.X, ptP1.Y, polPiano_muroY(indVertY).X, polPiano_muroY(indVertY).Y)
                                                l_segmObbligat = segmento.GetLength
                                                segmento = New WW.Math.Geometry.Segment2D(ptP2.X, ptP2.Y, polPiano_muroY(indVertY).X, polPiano_muroY(indVertY).Y)
                                                l_segmAggiunto = segmento.GetLength
                                                If l_segmObbligat < l_segmAggiunto Then
                                                    ' Only the first junction on each side fixes the
                                                    ' bridge position and height; later ones only add
                                                    ' their GUID to the list.
                                                    If verificaSopra = False Then
                                                        hit_Sopra_eff_xpro = hit_SopraEff
                                                        ptP1_xpro = polPiano_muroX(indVertX).X
                                                        ptP1Y_xpro = polPiano_muroX(indVertX).Y
                                                    End If
                                                    verificaSopra = True
                                                    ptP1_str = ptP1_str & struttY.GUID & "|"
                                                Else
                                                    If verificaSotto = False Then
                                                        hit_Sotto_eff_xpro = hit_SopraEff
                                                        ptP2_xpro = polPiano_muroX(indVertX).X
                                                        ptP2Y_xpro = polPiano_muroX(indVertX).Y
                                                    End If
                                                    verificaSotto = True
                                                    ptP2_str = ptP2_str & struttY.GUID & "|"
                                                End If
                                            End If
                                        Next
                                        If verificaSovrastanti = True Then Exit For
                                    Next
                                End If
                            End If
                        Next
                        ' One bridge per side, placed at the first matched vertex, with the guid
                        ' list 'X|Y1|Y2' after the trailing separator is trimmed, and with X's
                        ' HSotto.
                        If verificaSopra = True Then
                            If ptP1_str.EndsWith("|") Then ptP1_str = ptP1_str.Substring(0, ptP1_str.Length - 1)
                            If AlNetto = False Then
                                If deve_nuovopt = True Then
                                    PontiTermici_AggiungiVerticale(ptP1_xpro, ptP1Y_xpro, indnuovopt, struttX.GUID & "|" & ptP1_str, gruppomio, hit_Sopra_eff_xpro, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pareti_Interne)
                                End If
                            Else
                                If deve_nuovopt = True Then
                                    PontiTermici_AggiungiVerticale(ptP1_xpro, ptP1Y_xpro, indnuovopt, struttX.GUID & "|" & ptP1_str, gruppomio, hit_Sopra_eff_xpro, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pareti_Interne)
                                End If
                            End If
                        End If
                        ' Same for the P2 side, with the height recorded for its first junction.
                        If verificaSotto = True Then
                            If ptP2_str.EndsWith("|") Then ptP2_str = ptP2_str.Substring(0, ptP2_str.Length - 1)
                            If AlNetto = False Then
                                If deve_nuovopt = True Then
                                    PontiTermici_AggiungiVerticale(ptP2_xpro, ptP2Y_xpro, indnuovopt, struttX.GUID & "|" & ptP2_str, gruppomio, hit_Sotto_eff_xpro, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pareti_Interne)
                                End If
                            Else
                                If deve_nuovopt = True Then
                                    PontiTermici_AggiungiVerticale(ptP2_xpro, ptP2Y_xpro, indnuovopt, struttX.GUID & "|" & ptP2_str, gruppomio, hit_Sotto_eff_xpro, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pareti_Interne)
                                End If
                            End If
                        End If
                End Select
            Next

            ' Level height, taken once and passed to the ceiling and roof bridges of the third
            ' pass.
            hImp = Livelli_GetHimp(qualeLivello, 0, 0)
            ' Second pass, pillars: settings for wall-pillar bridges.
            If usaGruppo = False Then gruppomio = "PT Parete-Pilastro"
            indnuovopt = clGlobal.prog.Wizard.IG_Ponti_Pilastri
            coloreOR = clGlobal.prog.Wizard.IG_Ponti_Pilastri_colore
            deve_nuovopt = indnuovopt > 0

            Dim puntiPilastro As List(Of devDept.Geometry.Point2D)
            Dim poligoniPilastro As List(Of devDept.Geometry.Polygon2D)
            Dim regionePilastro As devDept.Geometry.PolyRegion2D
            Dim puntiParete As List(Of devDept.Geometry.Point2D)
            Dim poligoniParete As List(Of devDept.Geometry.Polygon2D)
            Dim regioneParete As devDept.Geometry.PolyRegion2D
            Dim intersezioni() As devDept.Geometry.PolyRegion2D
            ' Runs only when the pillar setting is positive.
            If deve_nuovopt = True Then
                For indstrut As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                    struttX = pEdificio.Livelli(qualeLivello).Strutture(indstrut)
                    If struttX.Verso <> "" AndAlso struttLocaliNoVuoti.Contains(struttX.Verso) = True Then Continue For
                    primoBlocco = ""
                    Select Case struttX.Tipo
                        ' Each pillar X is tested against walls Y only, and walls with VersoEste
                        ' or a listed Verso are skipped in this pass.
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                            If soloSelezione = True AndAlso struttX.Grafica.Selezionata = False Then Continue For
                            almeno_una = False
                            For indstrx As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                                struttY = pEdificio.Livelli(qualeLivello).Strutture(indstrx)
                                If (soloSelezione = False OrElse struttY.Grafica.Selezionata = True) AndAlso struttY.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE AndAlso struttY.GUIDLocale <> "" Then
                                    If soloEsterno = True AndAlso struttY.DisperdeVersoEsterno = False Then Continue For
                                    If struttY.Verso = VersoEste OrElse struttLocaliNoVuoti.Contains(struttY.Verso) = True Then Continue For

                                    If strutturePerDizionarioGuid.ContainsKey(struttY.GUIDLocale) = True Then
                                        struttLocale = strutturePerDizionarioGuid.Item(struttY.GUIDLocale)
                                    Else
                                        Continue For
                                    End If

                                    polPiano_muroX = struttX.Grafica.GetPoligonoTrimmato
                                    polPiano_muroY = struttY.Grafica.GetPoligonoTrimmato
                                    ' Both trimmed outlines are rebuilt as devDept polygon regions
                                    ' so their plan overlap can be computed with
                                    ' PolyRegion2D.Intersection; any non-empty result means the
                                    ' wall's footprint reaches into the pillar.
                                    puntiPilastro = New List(Of devDept.Geometry.Point2D)
                                    For indVert As Integer = 0 To polPiano_muroX.Count - 1
                                        puntiPilastro.Add(New devDept.Geometry.Point2D(polPiano_muroX.Item(indVert).X, polPiano_muroX.Item(indVert).Y))
                                    Next
                                    poligoniPilastro = New List(Of devDept.Geometry.Polygon2D)
                                    poligoniPilastro.Add(New devDept.Geometry.Polygon2D(puntiPilastro))
                                    regionePilastro = New devDept.Geometry.PolyRegion2D(poligoniPilastro)
                                    puntiParete = New List(Of devDept.Geometry.Point2D)
                                    For indVert As Integer = 0 To polPiano_muroY.Count - 1
                                        puntiParete.Add(New devDept.Geometry.Point2D(polPiano_muroY.Item(indVert).X, polPiano_muroY.Item(indVert).Y))
                                    Next
                                    poligoniParete = New List(Of devDept.Geometry.Polygon2D)
                                    poligoniParete.Add(New devDept.Geometry.Polygon2D(puntiParete))
                                    regioneParete = New devDept.Geometry.PolyRegion2D(poligoniParete)
                                    intersezioni = devDept.Geometry.PolyRegion2D.Intersection(regionePilastro, regioneParete, Nothing, Nothing)
                                    'Verifica se la struttura interseca il pilastro
                                    If Not IsNothing(intersezioni) AndAlso intersezioni.Length > 0 Then
                                        ' Height overlap as in the first pass, but using the
                                        ' pillar's full Altezza and the mean of the wall's H1 and
                                        ' H2; for example, H1 2.7 and H2 3.1 give 2.9. This only
                                        ' filters walls, since the bridge itself uses the pillar's
                                        ' Altezza.
                                        hit_SopraEff = 0
                                        hit_Sotto = struttX.HSotto
                                        hit_Sotto_ini = struttY.HSotto
                                        hit_Sopra = hit_Sotto + struttX.Altezza
                                        hit_Sopra_ini = hit_Sotto_ini + ((struttY.H1 + struttY.H2) / 2)
                                        h_muro_endp1s = hit_Sopra - hit_Sotto_ini
                                        h_muro_endp2s = hit_Sopra_ini - hit_Sotto
                                        If h_muro_endp1s > 0 AndAlso h_muro_endp2s > 0 Then
                                            hit_SopraEff = Math.Min(h_muro_endp1s, h_muro_endp2s)
                                        Else
                                            Continue For
                                        End If

                                        ' Each qualifying wall's GUID is appended, so one bridge
                                        ' per pillar covers all of them.
                                        primoBlocco = primoBlocco & struttY.GUID & "|"
                                        almeno_una = True
                                    End If
                                End If
                            Next

                            If almeno_una = True Then
                                ' The bridge is placed at the pillar's barycentre, not at the
                                ' touching point.
                                PontiTermici_AggiungiVerticale(struttX.GetBaricentroParete.X, struttX.GetBaricentroParete.Y, indnuovopt, primoBlocco, gruppomio, struttX.Altezza, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pilastri_pareti)
                            End If
                    End Select
                Next
            End If

            ' Third pass: window and skylight perimeter associations, then, for each wall, its
            ' corners with other walls and its joints with ceiling, roof and floor.
            For indstrut As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                struttX = pEdificio.Livelli(qualeLivello).Strutture(indstrut)
                If struttX.Verso <> "" AndAlso struttLocaliNoVuoti.Contains(struttX.Verso) = True Then Continue For
                Select Case struttX.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
                        If struttX.GUIDLocale = "" Then
                            messAnomalie = My.Resources.Alcune_strutture_sono_state_sc
                            Continue For
                        End If
                        ' Windows are skipped when not selected under soloSelezione, or when
                        ' window handling is disabled (-1).
                        If (soloSelezione = True AndAlso struttX.Grafica.Selezionata = False) OrElse clGlobal.prog.Wizard.IG_Ponti_Serramenti = -1 Then Continue For
                        vettGuidlocale = struttX.GUIDLocale.Split(";")

                        If strutturePerDizionarioGuid.ContainsKey(vettGuidlocale(0)) = True Then
                            struttLocale = strutturePerDizionarioGuid.Item(vettGuidlocale(0))
                        Else
                            Continue For
                        End If
                        centroideLocale = struttLocale.Grafica.GetPoligono.GetCentroid.Value

                        Dim chiave As String = String.Format("{0}|{1}", Archivi.clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.FINESTRA.ToString, struttX.idDb.ToString)
                        ' A window whose catalogue entry is flagged haPonteAssociato gets no
                        ' linear association here.
                        If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).haPonteAssociato = False Then

                            ' valore is the bridge length before division by 100. Non-rectangular
                            ' windows use their outer polygon length times 100. Otherwise
                            ' IG_Ponti_Serramenti_modo picks full perimeter (0), base only (1) or
                            ' both sides (2). With Base 120 and Altezza 150 the three modes give
                            ' 540, 120 and 300, stored as 5.4, 1.2 and 3.0.
                            If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).FinestraNonRettangolare = True Then
                                valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).poligonoesterno.Lunghezza * 100.0
                            Else
                                Select Case clGlobal.prog.Wizard.IG_Ponti_Serramenti_modo
                                    Case 0
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Base + clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Altezza
                                        valore = valore * 2
                                    Case 1
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Base
                                    Case 2
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Altezza * 2
                                End Select
                            End If

                            Dim un_finestra As New Elementi.Finestra(nomeDBRel, clGlobal.prog, clGlobal.folderTemp)
                            ' The window record is loaded from the database so its association
                            ' list can be checked and extended.
                            un_finestra.RetrieveFromId(nomeDBRel, struttX.idDb)
                            fl = False
                            For indstrassoc As Integer = 0 To un_finestra.Finestre_Associazioni.Count - 1
                                If un_finestra.Finestre_Associazioni.Item(indstrassoc).Tipo = 4 Then
                                    fl = True
                                    Exit For
                                End If
                            Next

                            If fl = True Then Continue For 'Non ha senso associare linearmente alla finestra se ho già associato una cornice

                            ' The bridge catalogue entry is found by 'SERRAMENTO|<wizard
                            ' setting>', so the setting is the id of the bridge type to associate.
                            chiave = String.Format("{0}|{1}", clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.SERRAMENTO.ToString, clGlobal.prog.Wizard.IG_Ponti_Serramenti.ToString)
                            Dim u As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave)

                            ' New association: Tipo 4 (the kind removed by the cleanup step), the
                            ' length divided by 100, the bridge name, and Psi_i when
                            ' clGlobal.edificio.AlNetto is True, otherwise Psi_e.
                            Dim assoc As New Elementi.Finestra.E_ASSOCIAZIONE
                            assoc.IDStruttura = clGlobal.prog.Wizard.IG_Ponti_Serramenti
                            assoc.Tipo = 4
                            assoc.Lunghezza = valore / 100
                            assoc.Descrizione = u.Nome
                            assoc.U = IIf(clGlobal.edificio.AlNetto = True, u.Psi_i, u.Psi_e)
                            assoc.Sopra = True
                            assoc.Posizione = 1
                            un_finestra.Finestre_Associazioni.Add(assoc)
                            ' Written immediately, one database write per window.
                            un_finestra.writeOnDB(nomeDBRel)
                        End If

                    ' Skylights mirror the window case, using the skylight setting, mode and
                    ' bridge type; their catalogue key still uses the FINESTRA type.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO
                        If struttX.GUIDLocale = "" Then
                            messAnomalie = My.Resources.Alcune_strutture_sono_state_sc
                            Continue For
                        End If
                        If (soloSelezione = True AndAlso struttX.Grafica.Selezionata = False) OrElse clGlobal.prog.Wizard.IG_Ponti_Lucernari = -1 Then Continue For

                        vettGuidlocale = struttX.GUIDLocale.Split(";")

                        If strutturePerDizionarioGuid.ContainsKey(vettGuidlocale(0)) = True Then
                            struttLocale = strutturePerDizionarioGuid.Item(vettGuidlocale(0))
                        Else
                            Continue For
                        End If
                        centroideLocale = struttLocale.Grafica.GetPoligono.GetCentroid.Value

                        Dim chiave As String = String.Format("{0}|{1}", Archivi.clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.FINESTRA.ToString, struttX.idDb.ToString)
                        If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).haPonteAssociato = False Then

                            If clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).FinestraNonRettangolare = True Then
                                valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).poligonoesterno.Lunghezza * 100.0
                            Else
                                ' Same three modes as for windows, read from
                                ' IG_Ponti_Lucernari_modo.
                                Select Case clGlobal.prog.Wizard.IG_Ponti_Lucernari_modo
                                    Case 0
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Base + clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Altezza
                                        valore = valore * 2
                                    Case 1
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Base
                                    Case 2
                                        valore = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave).Altezza * 2
                                End Select
                            End If

                            Dim un_lucernario As New Elementi.Finestra(nomeDBRel, clGlobal.prog, clGlobal.folderTemp)
                            un_lucernario.RetrieveFromId(nomeDBRel, struttX.idDb)
                            fl = False
                            For indstrassoc As Integer = 0 To un_lucernario.Finestre_Associazioni.Count - 1
                                If un_lucernario.Finestre_Associazioni.Item(indstrassoc).Tipo = 4 Then
                                    fl = True
                                    Exit For
                                End If
                            Next

                            If fl = True Then Continue For 'Non ha senso associare linearmente alla finestra se ho già associato una cornice

                            chiave = String.Format("{0}|{1}", clProprietaProgetto.STRUTTURA_TIPO_STRUTTURA.SERRAMENTO.ToString, clGlobal.prog.Wizard.IG_Ponti_Lucernari.ToString)
                            Dim u As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(chiave)

                            Dim assoc As New Elementi.Finestra.E_ASSOCIAZIONE
                            assoc.IDStruttura = clGlobal.prog.Wizard.IG_Ponti_Lucernari
                            assoc.Tipo = 4
                            assoc.Lunghezza = valore / 100
                            assoc.Descrizione = u.Nome
                            assoc.U = IIf(clGlobal.edificio.AlNetto = True, u.Psi_i, u.Psi_e)
                            assoc.Sopra = True
                            assoc.Posizione = 1
                            un_lucernario.Finestre_Associazioni.Add(assoc)
                            un_lucernario.writeOnDB(nomeDBRel)
                        End If

                    ' Corner detection. Each wall X whose Verso is not VersoEste and not listed is
                    ' compared with every other such wall Y by their GetP1P2 endpoints.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE
                        If struttX.GUIDLocale = "" Then
                            messAnomalie = My.Resources.Alcune_strutture_sono_state_sc
                            Continue For
                        End If
                        ' Walls with VersoEste are excluded here, whereas the first pass starts
                        ' from them.
                        If (soloSelezione = True AndAlso struttX.Grafica.Selezionata = False) OrElse struttX.Verso = VersoEste Then Continue For
                        If soloEsterno = True AndAlso struttX.DisperdeVersoEsterno() = False Then Continue For
                        vettGuidlocale = struttX.GUIDLocale.Split(";")

                        If strutturePerDizionarioGuid.ContainsKey(vettGuidlocale(0)) = True Then
                            struttLocale = strutturePerDizionarioGuid.Item(vettGuidlocale(0))
                        Else
                            Continue For
                        End If
                        centroideLocale = struttLocale.Grafica.GetPoligono.GetCentroid.Value
                        struttX.Grafica.GetP1P2(ptP1, ptP2, toscarta, struttLocale.Grafica.Punti)
                        hit_SopraEff = struttX.getHMuroAtP(ptP1)
                        hit_SottoEff = struttX.getHMuroAtP(ptP2)

                        'Cerco se ci sono ponti cad tra questa e le altre strutture
                        For indstrx As Integer = 0 To pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                            If indstrx = indstrut Then Continue For
                            struttY = pEdificio.Livelli(qualeLivello).Strutture(indstrx)
                            If (soloSelezione = False OrElse struttY.Grafica.Selezionata = True) AndAlso struttY.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_LOCALE AndAlso struttX.GUIDLocale <> "" Then
                                If soloEsterno = True AndAlso struttY.DisperdeVersoEsterno = False Then Continue For
                                If struttY.Verso = VersoEste OrElse struttLocaliNoVuoti.Contains(struttY.Verso) = True Then Continue For

                                If strutturePerDizionarioGuid.ContainsKey(struttY.GUIDLocale) = True Then
                                    struttLocale = strutturePerDizionarioGuid.Item(struttY.GUIDLocale)
                                Else
                                    Continue For
                                End If

                                ' Y's endpoints are computed against Y's own room, found through
                                ' its full GUIDLocale.
                                struttY.Grafica.GetP1P2(ptQ1, ptQ2, toscarta, struttLocale.Grafica.Punti)

                                ' P1 of X is tested against both ends of Y: the first flag means
                                ' P1 meets Q1, the second that P1 meets Q2. P2 is tested only when
                                ' P1 meets neither, so each pair yields at most one corner per
                                ' visit.
                                verificaSovrastanti = Math.Abs(ptP1.X - ptQ1.X) < epsilon AndAlso Math.Abs(ptP1.Y - ptQ1.Y) < epsilon
                                verificaSottostanti = Math.Abs(ptP1.X - ptQ2.X) < epsilon AndAlso Math.Abs(ptP1.Y - ptQ2.Y) < epsilon
                                If verificaSovrastanti = True OrElse verificaSottostanti = True Then
                                    ' No corner is placed where a point marker sits exactly at P1;
                                    ' ContainsValue compares PointF values exactly, without
                                    ' epsilon.
                                    If grafSoloPunti.ContainsValue(ptP1) = False Then

                                        ' Same height overlap as in the first pass, with both
                                        ' heights taken at P1.
                                        hit_SopraEff = 0
                                        hit_Sotto = struttX.HSotto
                                        hit_Sotto_ini = struttY.HSotto
                                        hit_Sopra = hit_Sotto + struttX.getHMuroAtP(New PointF(ptP1.X, ptP1.Y))
                                        hit_Sopra_ini = hit_Sotto_ini + struttY.getHMuroAtP(New PointF(ptP1.X, ptP1.Y))

                                        h_muro_endp1s = hit_Sopra - hit_Sotto_ini
                                        h_muro_endp2s = hit_Sopra_ini - hit_Sotto

                                        If h_muro_endp1s > 0 AndAlso h_muro_endp2s > 0 Then
                                            hit_SopraEff = Math.Min(h_muro_endp1s, h_muro_endp2s)
                                        Else
                                            Continue For
                                        End If

                                        ' When faiUndo is set, a single undo snapshot is taken per
                                        ' call, just before the first corner bridge is created.
                                        If faiUndo = True AndAlso undoEseguito = False Then
                                            Undo_Push(True)
                                            undoEseguito = True
                                        End If
                                        ' Unit direction vectors leaving the shared point: along X
                                        ' from P1 toward P2, and along Y away from the shared end
                                        ' (Q1 to Q2 when P1 meets Q1, Q2 to Q1 otherwise). After
                                        ' rounding, exactly opposite directions add up to zero
                                        ' below.
                                        Dim simbX As Single = ptP2.X - ptP1.X
                                        Dim simbY As Single = ptP2.Y - ptP1.Y
                                        Dim simbX0 As Single
                                        Dim simbY0 As Single
                                        If verificaSovrastanti = True Then
                                            simbX0 = ptQ2.X - ptQ1.X
                                            simbY0 = ptQ2.Y - ptQ1.Y
                                        Else
                                            simbX0 = ptQ1.X - ptQ2.X
                                            simbY0 = ptQ1.Y - ptQ2.Y
                                        End If
                                        Dim lunghezzaVet As Single = Math.Sqrt(simbX ^ 2 + simbY ^ 2)
                                        simbX = simbX / lunghezzaVet
                                        simbY = simbY / lunghezzaVet
                                        lunghezzaVet = Math.Sqrt(simbX0 ^ 2 + simbY0 ^ 2)
                                        simbX0 = simbX0 / lunghezzaVet
                                        simbY0 = simbY0 / lunghezzaVet
                                        'arrotondiamo a 1 mm. che e' la precisione del progetto
                                        simbX = Math.Round(simbX, 3) : simbY = Math.Round(simbY, 3)
                                        simbX0 = Math.Round(simbX0, 3) : simbY0 = Math.Round(simbY0, 3)

                                        ' The probe point lies on the bisector, about 0.05 from
                                        ' the corner. Example: with P1 (0,0), X heading along +X
                                        ' (1,0) and Y along +Y (0,1), the probe is (0.05, 0.051).
                                        Dim arretratoX As Single = ptP1.X + 0.05 * (simbX + simbX0), arretratoY As Single = ptP1.Y + 0.051 * (simbY + simbY0)
                                        Dim arretrato As New Point2D(arretratoX, arretratoY)

                                        ' If the probe equals a shared endpoint, the two vectors
                                        ' cancelled, so the walls continue in a straight line and
                                        ' there is no corner. Example: X heading along +X and Y
                                        ' along -X from (0,0) sum to (0,0); the probe (0,0) equals
                                        ' P1 and Q1, so the pair is skipped.
                                        If (ptP1.X = arretratoX AndAlso ptQ1.X = arretratoX AndAlso ptP1.Y = arretratoY AndAlso ptQ1.Y = arretratoY) OrElse
                                            (ptP2.X = arretratoX AndAlso ptQ1.X = arretratoX AndAlso ptP2.Y = arretratoY AndAlso ptQ1.Y = arretratoY) OrElse
                                            (ptP1.X = arretratoX AndAlso ptQ2.X = arretratoX AndAlso ptP1.Y = arretratoY AndAlso ptQ2.Y = arretratoY) OrElse
                                            (ptP2.X = arretratoX AndAlso ptQ2.X = arretratoX AndAlso ptP2.Y = arretratoY AndAlso ptQ2.Y = arretratoY) Then _
                                            Continue For

                                        ' Corner class: with AlNetto, the probe is tested against
                                        ' X's room outline; otherwise it is tested against both
                                        ' wall outlines. Inside picks the AngoliEsterni setting,
                                        ' colour and category; outside picks the AngoliInterni
                                        ' ones.
                                        If AlNetto = True Then
                                            ' The room outline is looked up by X's full
                                            ' GUIDLocale.
                                            If grafPareteEsternoOstruttura(struttX.GUIDLocale).IsInside(arretrato) = True Then
                                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni
                                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
                                                importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Esterni
                                                If usaGruppo = False Then gruppomio = "PT Angoli esterni"
                                            Else
                                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni
                                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
                                                importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Interni
                                                If usaGruppo = False Then gruppomio = "PT Angoli interni"
                                            End If
                                        Else
                                            ' GetPoligonoTrimmato is called with 0.01, and the
                                            ' probe counts when it falls inside either wall.
                                            If struttX.Grafica.GetPoligonoTrimmato(0.01).IsInside(arretrato) = True OrElse struttY.Grafica.GetPoligonoTrimmato(0.01).IsInside(arretrato) = True Then
                                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni
                                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
                                                importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Esterni
                                                If usaGruppo = False Then gruppomio = "PT Angoli esterni"
                                            Else
                                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni
                                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
                                                importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Interni
                                                If usaGruppo = False Then gruppomio = "PT Angoli interni"
                                            End If
                                        End If

                                        ' A negative setting disables that corner category; the
                                        ' pair is not recorded then, so it stays free for later
                                        ' checks.
                                        If indnuovopt < 0 Then Continue For
                                        If tmpPT.Contains(struttX.GUID & ";" & struttY.GUID) = True Then Continue For
                                        tmpPT.Add(struttX.GUID & ";" & struttY.GUID)
                                        tmpPT.Add(struttY.GUID & ";" & struttX.GUID)

                                        ' Vertical bridge at P1 with the guid list 'X|Y' and the
                                        ' overlap height computed above.
                                        PontiTermici_AggiungiVerticale(ptP1.X, ptP1.Y, indnuovopt, struttX.GUID & "|" & struttY.GUID, gruppomio, hit_SopraEff, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, importanza)
                                    End If
                                Else
                                    ' Mirror of the P1 block for P2: here X's vector points from
                                    ' P2 back toward P1, and the overlap height goes into
                                    ' hit_SottoEff.
                                    verificaSovrastanti = Math.Abs(ptP2.X - ptQ1.X) < epsilon AndAlso Math.Abs(ptP2.Y - ptQ1.Y) < epsilon
                                    verificaSottostanti = Math.Abs(ptP2.X - ptQ2.X) < epsilon AndAlso Math.Abs(ptP2.Y - ptQ2.Y) < epsilon
                                    If verificaSovrastanti = True OrElse verificaSottostanti = True Then
                                        If grafSoloPunti.ContainsValue(ptP2) = False Then

                                            hit_SottoEff = 0
                                            hit_Sotto = struttX.HSotto
                                            hit_Sotto_ini = struttY.HSotto
                                            hit_Sopra = hit_Sotto + struttX.getHMuroAtP(New PointF(ptP2.X, ptP2.Y))
                                            hit_Sopra_ini = hit_Sotto_ini + struttY.getHMuroAtP(New PointF(ptP2.X, ptP2.Y))

                                            h_muro_endp1s = hit_Sopra - hit_Sotto_ini
                                            h_muro_endp2s = hit_Sopra_ini - hit_Sotto

                                            If h_muro_endp1s > 0 AndAlso h_muro_endp2s > 0 Then
                                                hit_SottoEff = Math.Min(h_muro_endp1s, h_muro_endp2s)
                                            Else
                                                Continue For
                                            End If

                                            If faiUndo = True AndAlso undoEseguito = False Then
                                                Undo_Push(True)
                                                undoEseguito = True
                                            End If
                                            Dim simbX As Single = ptP1.X - ptP2.X
                                            Dim simbY As Single = ptP1.Y - ptP2.Y
                                            Dim simbX0 As Single
                                            Dim simbY0 As Single
                                            If verificaSovrastanti = True Then
                                                simbX0 = ptQ2.X - ptQ1.X
                                                simbY0 = ptQ2.Y - ptQ1.Y
                                            Else
                                                simbX0 = ptQ1.X - ptQ2.X
                                                simbY0 = ptQ1.Y - ptQ2.Y
                                            End If
                                            Dim lunghezzaVet As Single = Math.Sqrt(simbX ^ 2 + simbY ^ 2)
                                            simbX = simbX / lunghezzaVet
                                            simbY = simbY / lunghezzaVet
                                            lunghezzaVet = Math.Sqrt(simbX0 ^ 2 + simbY0 ^ 2)
                                            simbX0 = simbX0 / lunghezzaVet
                                            simbY0 = simbY0 / lunghezzaVet
                                            'arrotondiamo a 1 mm. che e' la precisione del progetto
                                            simbX = Math.Round(simbX, 3) : simbY = Math.Round(simbY, 3)
                                            simbX0 = Math.Round(simbX0, 3) : simbY0 = Math.Round(simbY0, 3)

                                            Dim arretratoX As Single = ptP2.X + 0.05 * (simbX + simbX0), arretratoY As Single = ptP2.Y + 0.051 * (simbY + simbY0)
                                            Dim arretrato As New Point2D(arretratoX, arretratoY)

                                            If (ptP1.X = arretratoX AndAlso ptQ1.X = arretratoX AndAlso ptP1.Y = arretratoY AndAlso ptQ1.Y = arretratoY) OrElse
                                                (ptP2.X = arretratoX AndAlso ptQ1.X = arretratoX AndAlso ptP2.Y = arretratoY AndAlso ptQ1.Y = arretratoY) OrElse
                                                (ptP1.X = arretratoX AndAlso ptQ2.X = arretratoX AndAlso ptP1.Y = arretratoY AndAlso ptQ2.Y = arretratoY) OrElse
                                                (ptP2.X = arretratoX AndAlso ptQ2.X = arretratoX AndAlso ptP2.Y = arretratoY AndAlso ptQ2.Y = arretratoY) Then _
                                                Continue For

                                            If AlNetto = True Then
                                                If grafPareteEsternoOstruttura(struttX.GUIDLocale).IsInside(arretrato) = True Then
                                                    indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni
                                                    coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
                                                    importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Esterni
                                                    If usaGruppo = False Then gruppomio = "PT Angoli esterni"
                                                Else
                                                    indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni
                                                    coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
                                                    importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Interni
                                                    If usaGruppo = False Then gruppomio = "PT Angoli interni"
                                                End If
                                            Else
                                                If struttX.Grafica.GetPoligonoTrimmato(0.01).IsInside(arretrato) = True OrElse struttY.Grafica.GetPoligonoTrimmato(0.01).IsInside(arretrato) = True Then
                                                    indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni
                                                    coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliEsterni_colore
                                                    importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Esterni
                                                    If usaGruppo = False Then gruppomio = "PT Angoli esterni"
                                                Else
                                                    indnuovopt = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni
                                                    coloreOR = clGlobal.prog.Wizard.IG_Ponti_AngoliInterni_colore
                                                    importanza = Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Angoli_Interni
                                                    If usaGruppo = False Then gruppomio = "PT Angoli interni"
                                                End If
                                            End If

                                            If indnuovopt < 0 Then Continue For
                                            If tmpPT.Contains(struttX.GUID & ";" & struttY.GUID) = True Then Continue For
                                            tmpPT.Add(struttX.GUID & ";" & struttY.GUID)
                                            tmpPT.Add(struttY.GUID & ";" & struttX.GUID)

                                            ' Bridge at P2 with the P2 overlap height.
                                            PontiTermici_AggiungiVerticale(ptP2.X, ptP2.Y, indnuovopt, struttX.GUID & "|" & struttY.GUID, gruppomio, hit_SottoEff, max_strut, struttX.HSotto, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, importanza)
                                        End If
                                    End If
                                End If
                            End If
                        Next

                        'Cerco se ci sono ponti soffitti all'interno di thisPARETE
                        'per tutti i soffitti 
                        'se il soffitto e' sotto a thisPARETE 
                        'allora cerco se ci sono ponti in comune con il lato inferiore della parete 
                        'e anche con il lato superiore del soffitto
                        For Each kv As KeyValuePair(Of String, WW.Math.Geometry.Polygon2D) In polInterniSoffitto
                            ' Only the first ceiling whose polygon contains the room's centroid is
                            ' used; the call gets True and the level height hImp.
                            If kv.Value.IsInside(centroideLocale) Then
                                'cerco i ponti ortogonalmente a thisPARETE
                                'nel piano individuato dalle coord. di ptP1 e ptP2 estese lungo z dalla quota input fino a quella del lato inferiore del soffitto
                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_Soffitti
                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_Soffitti_colore
                                If usaGruppo = False Then gruppomio = "PT parete-soffitto"
                                ' Horizontal bridge along the whole wall from P1 to P2, with the
                                ' guid list 'wall|ceiling'.
                                PontiTermici_AggiungiOrizzontale(ptP1.X, ptP1.Y, ptP2.X, ptP2.Y, indnuovopt, struttX.GUID & "|" & kv.Key, gruppomio, True, hImp, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Soffitti)
                                Exit For
                            End If
                        Next
                        For Each kv As KeyValuePair(Of String, WW.Math.Geometry.Polygon2D) In polCopertura
                            ' The roof outline is grown by 0.005 before the test; both wall
                            ' endpoints must then lie inside it, and only the first such roof is
                            ' used.
                            kv.Value.Outset(0.005)
                            If kv.Value.IsInside(New Point2D(ptP1.X, ptP1.Y)) AndAlso kv.Value.IsInside(New Point2D(ptP2.X, ptP2.Y)) Then
                                'cerco i ponti ortogonalmente a thisPARETE
                                'nel piano individuato dalle coord. di ptP1 e ptP2 estese lungo z dalla quota input fino a quella del lato inferiore della copertura
                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_Soffitti
                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_Soffitti_colore
                                If usaGruppo = False Then gruppomio = "PT parete-copertura"
                                ' Roof heights are computed separately at P1 and P2, so on a
                                ' sloping roof the two ends of the bridge get different Z values.
                                quotaX = pEdificio.GetPuntoCoperturaAtXY(struttureCopertura(kv.Key), qualeLivello, ptP1.X, ptP1.Y, True).Z
                                quotaY = pEdificio.GetPuntoCoperturaAtXY(struttureCopertura(kv.Key), qualeLivello, ptP2.X, ptP2.Y, True).Z
                                ' AggiungiOrizzontale2 takes the two endpoint heights in addition
                                ' to the level height.
                                PontiTermici_AggiungiOrizzontale2(ptP1.X, ptP1.Y, ptP2.X, ptP2.Y, indnuovopt, struttX.GUID & "|" & kv.Key, gruppomio, True, hImp, qualeLivello, quotaX, quotaY, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Soffitti)
                                Exit For
                            End If
                        Next
                        For Each kv As KeyValuePair(Of String, WW.Math.Geometry.Polygon2D) In polInterniPavimento
                            ' Floors, including CONTROTERRA, are matched by the room centroid like
                            ' ceilings; the call gets False and a height of 0.
                            If kv.Value.IsInside(centroideLocale) Then
                                'cerco i ponti ortogonalmente a thisPARETE
                                'nel piano individuato dalle coord. di ptP1 e ptP2 estese lungo z dalla quota input fino a quella del pavimento
                                indnuovopt = clGlobal.prog.Wizard.IG_Ponti_Pavimenti
                                coloreOR = clGlobal.prog.Wizard.IG_Ponti_Pavimenti_colore
                                If usaGruppo = False Then gruppomio = "PT parete-pavimento"
                                PontiTermici_AggiungiOrizzontale(ptP1.X, ptP1.Y, ptP2.X, ptP2.Y, indnuovopt, struttX.GUID & "|" & kv.Key, gruppomio, False, 0.0, qualeLivello, VersoEste, struttLocaliNoVuoti, coloreOR, Struttura.E_CATEGORIA_PONTE_WIZARD.PT_Pavimenti)
                                Exit For
                            End If
                        Next
                End Select
            Next

        Else
            ' Reached when the level has no rooms outside the listed Verso values.
            messAnomalie = String.Format(My.Resources.Mancano_i_locali_non_posso_det, pEdificio.Livelli(qualeLivello).Nome)
        End If
        frmst.ProgressBar1.PerformStep()
        System.Windows.Forms.Application.DoEvents()

        ' All three bridge layers are made visible so newly created bridges show up.
        pEdificio.Layers.SetLayerVisibile("PontiTermici_Verticali", True)
        pEdificio.Layers.SetLayerVisibile("PontiTermici_Orizzontali", True)
        pEdificio.Layers.SetLayerVisibile("PontiTermici_OrizzontaliS", True)

        ' Refresh after all passes; the status window is disposed only afterwards.
        Aggiorna(True)
        frmst.Dispose()
        ' messAnomalie keeps only the last message assigned, shown once after the work is done.
        If messAnomalie <> "" Then MsgBox(messAnomalie, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

End Class
End Namespace
