' Moves or copies the selection to the level above or below, reads the current selection, selects
' or clears everything, and prints through a preview form. The two modes are chosen by
' OttimizzaPerImpianti: plant objects in pImpianto.collOggetti are matched to levels by name,
' while building structures in pEdificio.Livelli are matched by index. Livelli_LivelloCorrente()
' gives the working level throughout. Changes push one undo snapshot before the first modification
' and end with Aggiorna(False). Most methods use On Error Resume Next, so a failing statement is
' skipped and execution goes on.
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Bralerex.XCAD2D.D2D.Helper
Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports System.Data.SqlClient
Imports Bralerex.XCAD2D.D2D.Commands.Modify
Imports Bralerex.XCAD2D.DesktopModified.Base
Imports Bralerex.XCAD2D
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports Newtonsoft
Imports System.IO
Imports Bralerex.XCAD2D.BaseModel
Imports RensaTra

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    'Variabili per salvataggio


    Public Function Selezione_SpostaCopia_Oggetti_In_Su_Giu(ByVal su As Boolean) As Boolean
        ' Any runtime error, such as an out-of-range level or structure index, skips only that
        ' statement and the method continues.
        On Error Resume Next
        ' The top level is index Count - 1 and the bottom is 0, and neither has a neighbour in
        ' that direction. With 3 levels, su = True at index 2 is refused before anything changes.
        If (su = True) AndAlso (Livelli_LivelloCorrente() = pEdificio.Livelli.Count - 1) Then
            MsgBox(My.Resources.Non_esiste_un_livello_superior, vbInformation, My.Resources.Attenzione)
            Return False
        ElseIf (su = False) AndAlso (Livelli_LivelloCorrente() = 0) Then
            MsgBox(My.Resources.Non_esiste_un_livello_inferior, vbInformation, My.Resources.Attenzione)
            Return False
        End If

        ' Yes means copy, so originals stay and the clones get new identities. No means move, so
        ' originals are removed once all clones exist.
        Dim ris_SpostaCopia As Boolean = MsgBox(My.Resources.Vuoi_lasciare_una_copia_degli_, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes
        Dim indice_livello_partenza As Integer = Me.Livelli_LivelloCorrente
        Dim ris As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim ris_primo_giro As Boolean = True
        Dim ris_lista_guid_spostare As New List(Of String)
        Dim ris_lista_da_levare As New List(Of TERMOLOG.Archivi.clClasseBase)
        Dim list_guidstruttura_spostate As New List(Of String)
        Dim list_guidstruttura_spostate_nuovi_guid As New List(Of String)
        ' One temp file is reused to deep-copy every structure by writing it to XML and reading it
        ' back. It is overwritten for each structure and deleted after the second pass.
        Dim fileXML As String = IO.Path.Combine(Me.pFolderTemp, "clona.xml")
        ' The target level index is current + 1 when moving up and current - 1 otherwise. For
        ' example, current 1 with su = False gives 0.
        Dim indice_livello_partenzaIMPIANTI As Integer = IIf(su, indice_livello_partenza + 1, indice_livello_partenza - 1)

        ' Maps the old GUID of each cloned inclined opaque surface to its clone's GUID, so cloned
        ' structures can have GUIDLocaleUtente relinked to the clone.
        Dim list_NuoviCollegamentiPerStrutture_Guida As New Dictionary(Of String, String)
        ' GUIDs of clones that carry a non-empty GUIDLocaleUtente and need relinking once the
        ' first pass is done.
        Dim list_NuovaDispersione_Sotterranei As New List(Of String)

        'Logic HVAC
        If OttimizzaPerImpianti Then
            ' Plant objects store their level as a name, so the source and target level names are
            ' read instead of indices.
            Dim nomeLivelloDivo As String = pEdificio.Livelli(indice_livello_partenza).Nome
            Dim nomeLivelloDesti As String = pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Nome

            ' The For upper bound is evaluated once at the start, so clones appended during the
            ' loop are never revisited.
            For i = 0 To pImpianto.collOggetti.Count - 1
                If pImpianto.collOggetti(i).istanzaDisegno.Livello <> nomeLivelloDivo Then Continue For
                If pImpianto.collOggetti(i).Selezionato = False Then Continue For

                ' In move mode the clone keeps the original GUID and takes its place after the
                ' original is removed below.
                Dim oggettoHVASC_copy = pImpianto.collOggetti(i).Clone

                If ris_SpostaCopia Then
                    oggettoHVASC_copy.guid = Guid.NewGuid.ToString
                End If

                oggettoHVASC_copy.istanzaDisegno.Livello = nomeLivelloDesti

                If Not ris_SpostaCopia Then
                    ' Originals are only queued here, because removing them inside the loop would
                    ' shift the positions the loop is indexing.
                    ris_lista_da_levare.Add(pImpianto.collOggetti(i))
                End If

                ' The undo snapshot is taken once, just before the first change. ris_primo_giro
                ' also records whether anything was processed at all.
                If ris_primo_giro Then
                    Undo_Push(True)
                    ris_primo_giro = False
                End If

                ' Impianti_AggiornaLocale receives the original object and its current x, y. Each
                ' of the three kind checks makes its own call for a matching object.
                If pImpianto.collOggetti(i).isRadiatore Then Impianti_AggiornaLocale(pImpianto.collOggetti(i).istanzaDisegno.x, pImpianto.collOggetti(i).istanzaDisegno.y, CType(pImpianto.collOggetti(i), TERMOLOG.Archivi.clRadiatore))
                If pImpianto.collOggetti(i).isVentilConvettore Then Impianti_AggiornaLocale(pImpianto.collOggetti(i).istanzaDisegno.x, pImpianto.collOggetti(i).istanzaDisegno.y, CType(pImpianto.collOggetti(i), TERMOLOG.Archivi.clVentilconvettore))
                If pImpianto.collOggetti(i).isPannello Then Impianti_AggiornaLocale(pImpianto.collOggetti(i).istanzaDisegno.x, pImpianto.collOggetti(i).istanzaDisegno.y, CType(pImpianto.collOggetti(i), TERMOLOG.Archivi.clPannello))

                pImpianto.collOggetti.Add(oggettoHVASC_copy)

            Next

            ' Removal happens after iteration, which is what turns a copy into a move.
            For i = 0 To ris_lista_da_levare.Count - 1
                pImpianto.collOggetti.Remove(ris_lista_da_levare(i))
            Next

            ' If nothing was selected, ris_primo_giro is still True and control falls through to
            ' the "nothing to move" message at the end.
            If ris_primo_giro = False Then
                Aggiorna(False)
                Return True
            End If
        Else

            ' Old GUID to new GUID for every structure cloned in either pass. It is used to
            ' rewrite GUIDStrutturaAssociata references on copies.
            Dim guids_vecchigeometrie_riempimento As New Dictionary(Of String, String)
            ' Clones made in copy mode, whose associated-structure references are checked after
            ' both passes.
            Dim guidStrutture_to_check As New List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)

            ' The first pass clones selected structures that are not included in another. Included
            ' ones are handled in the second pass, after their possible parents already have new
            ' GUIDs.
            For i = 0 To pEdificio.Livelli(indice_livello_partenza).Strutture.Count - 1
                ris = pEdificio.Livelli(indice_livello_partenza).Strutture.Item(i)

                If ris.isInclusa Then Continue For

                If ris.Grafica.Selezionata = True Then
                    If ris_primo_giro Then
                        Undo_Push(True)
                        ris_primo_giro = False
                    End If

                    'Xml
                    Dim XmlWriter As System.IO.StreamWriter = New System.IO.StreamWriter(fileXML)
                    Dim writerXml_temp As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(XmlWriter)
                    ris.WriteXml(writerXml_temp)
                    writerXml_temp.Close()
                    XmlWriter.Close()

                    Dim ris_OGGETTO_ris As New ElementiGrafici.Struttura
                    Dim fstrXml As System.IO.StreamReader = New System.IO.StreamReader(fileXML)
                    Dim dReadXml As Xml.XmlTextReader = New Xml.XmlTextReader(fstrXml)
                    ' A fresh XmlTextReader has an empty Name, so one Read positions it on the
                    ' first node before ReadXml.
                    If dReadXml.Name = "" Then dReadXml.Read()
                    ris_OGGETTO_ris.ReadXml(dReadXml)
                    dReadXml.Close()
                    fstrXml.Close()

                    'GuidMadre List
                    list_guidstruttura_spostate.Add(ris_OGGETTO_ris.GUID)
                    ' Each old GUID in list_guidstruttura_spostate pairs by index with the new
                    ' GUID added to list_guidstruttura_spostate_nuovi_guid in the same iteration.
                    ' Structure, properties and graphics all get fresh GUIDs, even in move mode.
                    ris_OGGETTO_ris.GUID = Guid.NewGuid.ToString
                    ris_OGGETTO_ris.Proprietà.GUID = Guid.NewGuid.ToString
                    ris_OGGETTO_ris.Grafica.GUID = Guid.NewGuid.ToString

                    'Fis
                    If ris_OGGETTO_ris.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OPACHE_SUPERFICIALI_INCLINABILI Then
                        ' Only inclined opaque surfaces are recorded, and a duplicate old GUID is
                        ' ignored.
                        If Not list_NuoviCollegamentiPerStrutture_Guida.ContainsKey(ris.GUID) Then
                            list_NuoviCollegamentiPerStrutture_Guida.Add(ris.GUID, ris_OGGETTO_ris.GUID)
                        End If
                    End If

                    If ris_OGGETTO_ris.GUIDLocaleUtente <> "" Then
                        list_NuovaDispersione_Sotterranei.Add(ris_OGGETTO_ris.GUID)
                    End If
                    'FINE Fis

                    guids_vecchigeometrie_riempimento.Add(ris.GUID, ris_OGGETTO_ris.GUID)
                    list_guidstruttura_spostate_nuovi_guid.Add(ris_OGGETTO_ris.GUID)
                    ' The clone is appended to the target level's structures.
                    pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture.Add(ris_OGGETTO_ris)

                    ' Move mode queues the original GUID for removal. Copy mode keeps the clone
                    ' for the association check.
                    If ris_SpostaCopia = False Then
                        ris_lista_guid_spostare.Add(ris.GUID)
                    Else
                        guidStrutture_to_check.Add(ris_OGGETTO_ris)
                    End If
                End If
            Next

            ' Each recorded clone whose GUIDLocaleUtente points at an inclined surface cloned here
            ' is redirected to that surface's clone. Otherwise its GUIDLocaleUtente is cleared.
            For i = 0 To pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture.Count - 1
                If list_NuovaDispersione_Sotterranei.Contains(pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(i).GUID) Then
                    If list_NuoviCollegamentiPerStrutture_Guida.ContainsKey(pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(i).GUIDLocaleUtente) Then
                        pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(i).GUIDLocaleUtente = list_NuoviCollegamentiPerStrutture_Guida(pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(i).GUIDLocaleUtente)
                    Else
                        pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(i).GUIDLocaleUtente = ""
                    End If
                End If
            Next

            ' Runs after the first-pass clones are on the target level and before the second pass,
            ' which looks up pEdificio.dizionarioStrutture.
            pEdificio.creaListe()

            Dim ris_GuidMadre_tosearch As String = ""
            ' The second pass handles included structures, such as openings that have a parent in
            ' GUIDMadre.
            For i = 0 To pEdificio.Livelli(indice_livello_partenza).Strutture.Count - 1
                ris = pEdificio.Livelli(indice_livello_partenza).Strutture.Item(i)

                If ris.isInclusa = False Then Continue For

                If ris.Grafica.Selezionata = True Then
                    ris_GuidMadre_tosearch = ""
                    ' If the parent was cloned in the first pass, the child is cloned as is and
                    ' its GUIDMadre is remapped later. If not, a host is searched on the target
                    ' level at the child's first point, and the child is skipped when none is
                    ' found.
                    If list_guidstruttura_spostate.Contains(ris.GUIDMadre) = False Then
                        '0 Se sono una porta controlla se sono sopra altre DISPERSIONI di tipo MURO, se si mi associo a quel DISPERSIONI_MURO e sul livello superiore
                        If ris.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OPACHE_VERTICALI_DIRETTAMENTE_A_CONTATTO_CON_AMBIENTI_NON_CONDIZIONATI OrElse _
                        ris.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OPACHE_VERTICALI_DIRETTAMENTE_A_CONTATTO_CON_L_ESTERNO Then
                            ' Vertical opaque types look for a wall; every other type looks for an
                            ' opaque surface.
                            Dim ris_x, ris_y, ris_z As Single
                            ris_x = ris.Grafica.Punti(0).X : ris_y = ris.Grafica.Punti(0).Y : ris_z = 0.0
                            If hitTest_SonoSuUnMuroAtXY(ris_x, ris_y, ris_GuidMadre_tosearch, ris_z, indice_livello_partenzaIMPIANTI) = False Then
                                Continue For
                            End If
                        Else
                            Dim ris_x, ris_y As Single
                            Dim ris_tipo_struttura As ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
                            ris_x = ris.Grafica.Punti(0).X : ris_y = ris.Grafica.Punti(0).Y : ris_tipo_struttura = 0
                            If hitTest_SonoSuUnaOpacaSuperficialeAtXY(ris_x, ris_y, ris_GuidMadre_tosearch, ris_tipo_struttura, indice_livello_partenzaIMPIANTI) = False Then
                                Continue For
                            End If
                        End If
                    End If

                    ' The undo snapshot may first be taken here when the first pass found nothing
                    ' selected.
                    If ris_primo_giro Then
                        Undo_Push(True)
                        ris_primo_giro = False
                    End If

                    'Xml
                    Dim XmlWriter As System.IO.StreamWriter = New System.IO.StreamWriter(fileXML)
                    Dim writerXml_temp As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(XmlWriter)
                    ris.WriteXml(writerXml_temp)
                    writerXml_temp.Close()
                    XmlWriter.Close()

                    Dim ris_OGGETTO_ris As New ElementiGrafici.Struttura
                    Dim fstrXml As System.IO.StreamReader = New System.IO.StreamReader(fileXML)
                    Dim dReadXml As Xml.XmlTextReader = New Xml.XmlTextReader(fstrXml)
                    If dReadXml.Name = "" Then dReadXml.Read()
                    ris_OGGETTO_ris.ReadXml(dReadXml)
                    dReadXml.Close()
                    fstrXml.Close()

                    ris_OGGETTO_ris.GUID = Guid.NewGuid.ToString
                    ris_OGGETTO_ris.Proprietà.GUID = Guid.NewGuid.ToString
                    ris_OGGETTO_ris.Grafica.GUID = Guid.NewGuid.ToString

                    guids_vecchigeometrie_riempimento.Add(ris.GUID, ris_OGGETTO_ris.GUID)

                    'Distanza Da P1 ottimizzata per portefinestre sovrapposte
                    'se l'oggetto è una finestra o un yha correggo la distanza da p1 in modo da spostarlo dal punto di controlo finestra se sono rispettivamente su una porta o finestra
                    If ris_GuidMadre_tosearch <> "" Then
                        If ris.IsFinestra(False) OrElse ris.IsPorta() Then
                            ' The new host comes from the hit-test GUID, and the old host from the
                            ' clone's GUIDMadre, which still holds the source parent's GUID at
                            ' this point.
                            Dim tmp_ris_struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.dizionarioStrutture(ris_GuidMadre_tosearch)
                            Dim tmp_ris_struttura_finestra_di_partenza As TERMOLOG.Archivi.ElementiGrafici.Struttura = pEdificio.dizionarioStrutture(ris_OGGETTO_ris.GUIDMadre)

                            Dim ris_distanza_pSopr_pFinestra As Single
                            ' Euclidean distance between the first points of the old and new
                            ' hosts. For example, (4,0) and (1,0) give 3.
                            ris_distanza_pSopr_pFinestra = (tmp_ris_struttura_finestra_di_partenza.Grafica.Punti(0).X - tmp_ris_struttura.Grafica.Punti(0).X) ^ 2
                            ris_distanza_pSopr_pFinestra = ris_distanza_pSopr_pFinestra + (tmp_ris_struttura_finestra_di_partenza.Grafica.Punti(0).Y - tmp_ris_struttura.Grafica.Punti(0).Y) ^ 2
                            ris_distanza_pSopr_pFinestra = Math.Sqrt(ris_distanza_pSopr_pFinestra)

                            ' The offset from P1 is shifted by that distance and kept
                            ' non-negative. DistanzadaP1 = 5 with a distance of 3 gives 2, and 1
                            ' with 3 also gives 2.
                            Dim ris_distanza_pCorretto As Single = Math.Abs(ris_OGGETTO_ris.DistanzadaP1 - ris_distanza_pSopr_pFinestra)
                            ris_OGGETTO_ris.DistanzadaP1 = ris_distanza_pCorretto
                        End If

                        ris_OGGETTO_ris.GUIDMadre = ris_GuidMadre_tosearch

                        ' Appended after all first-pass entries, so the index pairing with
                        ' list_guidstruttura_spostate is unaffected.
                        list_guidstruttura_spostate_nuovi_guid.Add(ris_OGGETTO_ris.GUID)
                    End If

                    pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture.Add(ris_OGGETTO_ris)

                    If ris_SpostaCopia = False Then
                        ris_lista_guid_spostare.Add(ris.GUID)
                    Else
                        guidStrutture_to_check.Add(ris_OGGETTO_ris)
                    End If
                End If
            Next

            ' GUIDStrutturaAssociata holds pipe-separated GUIDs. Any that were cloned in this
            ' operation are replaced by their clones' GUIDs. For example, "A|B" with A cloned to
            ' A' becomes "A'|B".
            For i = 0 To guidStrutture_to_check.Count - 1
                If guidStrutture_to_check(i).GUIDStrutturaAssociata <> "" Then
                    Dim ris_referenze As String() = guidStrutture_to_check(i).GUIDStrutturaAssociata.Split("|")

                    For w = 0 To ris_referenze.Length - 1
                        'se è una struttura associata e se nella nuova lista di strutture moltiplico l'ha trovata (Spostate) allora mi associo a lei
                        If guids_vecchigeometrie_riempimento.ContainsKey(ris_referenze(w)) Then
                            guidStrutture_to_check(i).GUIDStrutturaAssociata = guidStrutture_to_check(i).GUIDStrutturaAssociata.Replace(ris_referenze(w), guids_vecchigeometrie_riempimento(ris_referenze(w)))
                        End If
                    Next
                End If
            Next

            'cancello il file proprietà dellìoggetto clonato
            If IO.File.Exists(fileXML) Then IO.File.Delete(fileXML)

            'Aggiorno le strutture madri che sono state spostate su questo livello ==> RELAZIONI
            For i = 0 To list_guidstruttura_spostate.Count - 1
                ' Each child on the target level whose GUIDMadre is the old GUID of a first-pass
                ' parent is pointed at that parent's clone, using the pairing by index.
                For x = 0 To pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture.Count - 1
                    If pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(x).GUIDMadre = list_guidstruttura_spostate(i) Then
                        pEdificio.Livelli(indice_livello_partenzaIMPIANTI).Strutture(x).GUIDMadre = list_guidstruttura_spostate_nuovi_guid(i)
                    End If
                Next
            Next

            For i = 0 To ris_lista_guid_spostare.Count - 1
                ' Originals are removed from the current level, which is still the source level
                ' here.
                pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.RemoveFromGUID(ris_lista_guid_spostare(i))
            Next


            If ris_primo_giro = False Then
                ' Wall intersections are recalculated before the refresh, because structures were
                ' added or removed.
                helper_CalcolaIntersezioniFraMuri(False, -1)
                Aggiorna(False)
                Return True
            End If
        End If


        ' Reached when neither mode found a selected item to move or copy.
        MsgBox(My.Resources.Nessuna_struttura_da_spostare, vbInformation, My.Resources.Attenzione)
        Return False
    End Function

    ''' <summary>
    ''' Fills m1 and then m2 with the first two distinct selected masonry walls on the current
    ''' level. Only a parameter that is Nothing on entry is filled. With W1, W2 and W3 selected and
    ''' both passed as Nothing, m1 = W1 and m2 = W2.
    ''' </summary>
    Public Sub Selezione_GetParetiSelezionati(ByRef m1 As TERMOLOG.Archivi.ElementiGrafici.Struttura, ByRef m2 As TERMOLOG.Archivi.ElementiGrafici.Struttura)
        On Error Resume Next

        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
            If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE_MURATURA Then
                If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i).Grafica.Selezionata And m1 Is Nothing Then
                    m1 = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i)
                Else
                    If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i).Grafica.Selezionata And m2 Is Nothing Then
                        If m1 Is Nothing = False Then
                            ' Stops the wall already held in m1 from also becoming m2.
                            If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i).GUID = m1.GUID Then Continue For
                        End If
                        m2 = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the type and database id of the first selected structure on the current level. In
    ''' plant mode nothing is searched, so iddb stays 0 and -1 is returned.
    ''' </summary>
    Public Function Selezione_GetTipo(ByRef iddb As Integer) As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
        On Error Resume Next

        iddb = 0

        If Me.OttimizzaPerImpianti Then

        Else
            Dim ris As TERMOLOG.Archivi.ElementiGrafici.Struttura
            For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                ris = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Item(i)

                If ris.Grafica.Selezionata Then
                    iddb = ris.idDb
                    Return ris.Tipo
                End If
            Next
        End If

        ' -1 is the "no selection" result, since it is outside the type values the loop returns.
        Return CType(-1, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI)
    End Function

    ''' <summary>
    ''' Sets selection for the current level. Guide lines and cut planes follow in both modes, then
    ''' the first-selected GUID is reset and the properties panel is rebuilt.
    ''' </summary>
    Public Sub Selezione_SelezionaTutto(ByVal selezionato As Boolean)
        On Error Resume Next

        If Me.OttimizzaPerImpianti Then
            For ris = 0 To pImpianto.collOggetti.Count - 1
                ' Plant objects match the level by name, ignoring case.
                If pImpianto.collOggetti(ris).istanzaDisegno.Livello.ToLower = pEdificio.Livelli(Livelli_LivelloCorrente()).Nome.ToLower Then
                    pImpianto.collOggetti(ris).Selezionato = selezionato
                End If
            Next

            For ris = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(ris).Grafica.Selezionata = selezionato
            Next

            ' The right panel is refreshed only for whichever group is currently open.
            If GroupBarDestra.SelectedItem = Me.GROUP_PROPRIETA Then
                Impianti_MostraProprietà(Nothing)
            End If
            If GroupBarDestra.SelectedItem = Me.GROUP_RISULTATI Then
                Impianti_MostraRisultati()
            End If
        Else


            If selezionato Then
                ' When selecting, every canvas shape is selected first. When clearing, only the
                ' shapes already selected are visited below.
                Me.D2DImpianto.SelectAllShape(Nothing, False)
            End If

            For Each ris In Me.D2DImpianto.GetSelectedShape
                ' Shapes without "|" in their Id are not linked to a structure. For example, the
                ' Id "x|5" makes the second part, 5, the index of the structure whose graphic and
                ' probe selection are set.
                If ris.Id.Contains("|") Then
                    Dim ris_idsplit As String() = Split(ris.Id, "|")
                    Dim ris_struttura As Integer = ris_idsplit(1)

                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(ris_struttura).Grafica.SondaSelezionata = selezionato
                    pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(ris_struttura).Grafica.Selezionata = selezionato
                End If
            Next
        End If

        ' Guide lines always follow the requested selection state in both modes.
        For ris = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).LineeGuida.Count - 1
            pEdificio.Livelli(Livelli_LivelloCorrente()).LineeGuida(ris).Grafica.Selezionata = selezionato
        Next

        'aggiunta 2021
        'selezione anche dei piani di taglio
        pEdificio.PianiDiTAglio.ForEach(Sub(p) p.Selezionato = selezionato)

        ' The first-selected GUID is reset so that selezione_MostraProprietà starts from an empty
        ' selection.
        Me.pGUIDPrimaStrutturaSelezionata = ""
        Me.selezione_MostraProprietà()

    End Sub

#Region "Anteprima e Stampa"

    '------------------------------------------------------------
    'Procedura per stampare
    '------------------------------------------------------------
    Private Sub frmAnte_MostraDatiGenerali() Handles frmAnte.MostraDatiGenerali

    End Sub

    ''' <summary>
    ''' In 3D mode only the viewport is printed, and Return Nothing yields False. Otherwise the 2D
    ''' view is fitted for a modal preview and the view state is restored when the preview closes.
    ''' </summary>
    Public Function Stampa() As Boolean
        On Error Resume Next

        If Me.btnInvolucro_3D_Checked Then
            Me.Viewport1.Print(False)
            Return Nothing
        End If

        Me.frmAnte = New frmAnteprima(pEdificio, pFolderTemp)
        Dim ris_OxZ, ris_OyZ, ris_Dx, ris_Dy As Single
        Dim ris_scala As Single
        Dim r As RectangleF

        ' Origin, offsets and scale are saved because Zoom_Tutto changes them for the preview.
        ris_OxZ = pEdificio.OxZ : ris_OyZ = pEdificio.OyZ : ris_Dx = pEdificio.Dx : ris_Dy = pEdificio.Dy

        ris_scala = pEdificio.Scala

        Me.Zoom_Tutto()
        ' The width of the current level's extent is passed to the preview as LMax.
        r = Me.Disegno_Ingombro(Me.LivelloCorrente)

        Me.p_Pompa.Visible = False
        Me.p_Clone.Visible = False

        Me.frmAnte.LMax = r.Width
        Me.frmAnte.Scala = pEdificio.Scala
        Me.frmAnte.nomeDXF = ""
        Me.frmAnte.Owner = Me.Parent
        Me.frmAnte.d2dDaStampare = Me.D2DImpianto
        Me.frmAnte.FoglioOrizzontale = True
        Me.frmAnte.Button6.Visible = False

        ' Modal, so the restore below runs only after the preview is closed.
        Me.frmAnte.ShowDialog()

        pEdificio.OxZ = ris_OxZ : pEdificio.OyZ = ris_OyZ : pEdificio.Dx = ris_Dx : pEdificio.Dy = ris_Dy
        pEdificio.Scala = ris_scala

        ' The buffered graphics are invalidated so the canvas is rebuilt with the restored origin
        ' and scale.
        Me.D2DImpianto.invalidateBufferedGraphics()
        Me.Aggiorna(False)
        Me.frmAnte.Dispose()
    End Function

#End Region

    ''' <summary>
    ''' Converts a structure's points to Point2D values in order, skipping any point that
    ''' List.Contains already finds. For example, (0,0), (1,0), (0,0) gives two points.
    ''' </summary>
    Private Function TreD_Creapoligono(ByVal stru As ElementiGrafici.Struttura) As List(Of devDept.Geometry.Point2D)
        Dim ris_plgn As New List(Of devDept.Geometry.Point2D)
        Dim ris_point As devDept.Geometry.Point2D

        For z = 0 To stru.Grafica.Punti.Count - 1
            Dim ris_x, ris_y As Single
            ris_x = stru.Grafica.Punti(z).X : ris_y = stru.Grafica.Punti(z).Y

            ris_point = New devDept.Geometry.Point2D(ris_x, ris_y)
            If ris_plgn.Contains(ris_point) = False Then ris_plgn.Add(ris_point)
        Next

        Return ris_plgn
    End Function

End Class
End Namespace
