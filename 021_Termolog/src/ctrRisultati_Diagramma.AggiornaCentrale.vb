' Builds a diagram tree for the heating plant chosen in cmbUI, showing the chain of components
' that depend on it for one service. Aggiorna_Centrale clears TreeGX1 and finds the plant whose
' GUID matches the selection. Depending on the plant's Servizio, it walks one list of plant
' systems from Edificio. For each system linked to the plant, it nests solar thermal, storage, air
' handling, system and zone nodes one under another, and each new node becomes the parent of the
' next. Zones come from Progetto's 1-based zone table and are checked one at a time through a
' freshly loaded clZonaRiscaldata_11300, while a progress panel stands in for the tree.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl


    ''' <remarks>Nuova Gestione dei Solari Termici P-2013</remarks>
    Private Sub Aggiorna_Centrale()

        ' Any runtime error makes execution continue at the next statement, so a failing lookup
        ' skips only that statement. The method still reaches the end, where the tree is shown
        ' again and the progress panel hidden.
        On Error Resume Next
        ' The bar is reset here and later given a Maximum equal to the number of systems walked,
        ' then advanced once per system; with 3 systems it goes 1, 2, 3 and ends full.
        ProgressBar1.Value = 0
        TreeGX1.Visible = False
        PanelProgressBar.Visible = True
        ' Lets the form repaint so the progress panel appears before the slow rebuild starts.
        Application.DoEvents()

        ' Suspends redraw of the tree until EndUpdate at the end, so the many node additions are
        ' not painted one by one.
        TreeGX1.BeginUpdate()

        ' Pulisco tutto
        TreeGX1.Nodes.Clear()

        ' Reused across every zone in every branch; a new instance is created for each zone, so no
        ' loaded data carries over from one zone to the next.
        Dim ZonaRiscaldata_11300 As Archivi.Edificio.clZonaRiscaldata_11300

        ' GUID of the plant picked in the combo box; the loop below matches plants by this value
        ' rather than by their position in the list.
        Dim guidCentrale As String = DirectCast(cmbUI.SelectedItem, cl_CentraleTermica).GUID

        For index As Integer = 0 To Edificio.CentraliTermiche.Count - 1

            ' Only the plant with the selected GUID is drawn; if none matches, the loop finishes
            ' with the tree left empty.
            If Edificio.CentraliTermiche(index).GUID = guidCentrale Then

                'Creo il nodo della centrale.
                Dim nodoCentrale As New DevComponents.Tree.Node
                nodoCentrale.Text = "CT"
                nodoCentrale.Selectable = False
                nodoCentrale.Expanded = True
                nodoCentrale.Style = stileCE
                nodoCentrale.DragDropEnabled = False

                'Il nome non è altro che E-IdCentrale-IdSistema-IdGenerazione-IdSottosistema
                nodoCentrale.Name = "G" & "|" & index.ToString & "|" & "|" & "|" & (0).ToString & "|" & "|" & index.ToString & "|" & Edificio.CentraliTermiche(index).GUID
                nodoCentrale.Tag = Edificio.CentraliTermiche(index).Text

                TreeGX1.Nodes.Add(nodoCentrale)

                ' nodoRiferimento holds the node each system's chain starts from, while
                ' nodoCentrale becomes a moving cursor that always points at the last node added.
                Dim nodoRiferimento As DevComponents.Tree.Node = nodoCentrale

                'Ricerco i sistemi impiantistici
                Select Case Edificio.CentraliTermiche(index).Servizio

                    ' Heating and heating-plus-hot-water plants both walk the heating systems
                    ' list; the other Servizio values have their own cases below, and any value
                    ' not listed adds nothing under the plant node.
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                        ProgressBar1.Maximum = Edificio.SistemiImpiantistici_H.Count

                        ' Every system advances the progress bar, but nodes are added only for the
                        ' system whose GUID equals the plant's GUID_SI_H, and only when the plant
                        ' serves heating.
                        For IndexSI As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1

                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()

                            ' Processes pending window messages so the bar repaints during a long
                            ' rebuild.
                            Application.DoEvents()

                            ' Resets the cursor at the start of every system so each chain starts
                            ' from the reference node rather than from the last node left by a
                            ' previous system.
                            nodoCentrale = nodoRiferimento

                            If Edificio.CentraliTermiche(index).Serve_H AndAlso _
                            Edificio.SistemiImpiantistici_H(IndexSI).GUID = Edificio.CentraliTermiche(index).GUID_SI_H Then

                                ' Only the first solar thermal entry linked to this system is
                                ' added, because Exit For ends the search at the first match.
                                For index_St As Integer = 0 To Edificio.SolariTermici.Count - 1
                                    'Il nome non è altro che SOLARE-IdCentrale-IdSistema-IdGenerazione-IdSottosistema
                                    If Edificio.SolariTermici(index_St).GUID_SI_H = Edificio.SistemiImpiantistici_H(IndexSI).GUID Then
                                        Dim nodoST As New DevComponents.Tree.Node
                                        nodoST.Text = TagliaStringa(Edificio.SolariTermici(index_St).Nome)
                                        nodoST.Style = stilePA
                                        nodoST.Expanded = True
                                        nodoST.DragDropEnabled = False
                                        'Il nome non è altro che E-IdCentrale-IdSistema-IdGenerazione-IdSottosistema
                                        nodoST.Name = "S" & "|" & index_St.ToString & "|" & "|" & "|" & IndexSI.ToString & "|" & Edificio.SistemiImpiantistici_H(IndexSI).GUID & "|" & index_St.ToString & "|" & Edificio.SolariTermici(index_St).GUID
                                        nodoST.Tag = Edificio.SolariTermici(index_St).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H(IndexSI).Nome & ")"
                                        nodoCentrale.Nodes.Add(nodoST)

                                        ' Here nodoCentrale still equals nodoRiferimento because
                                        ' of the reset above, so the reference node stays the
                                        ' plant node; the cursor then moves to the solar node so
                                        ' that storage nodes nest under it.
                                        nodoRiferimento = nodoCentrale

                                        nodoCentrale = nodoST
                                        Exit For
                                    End If
                                Next


                                ' First pass over storage: keeps only existing-state units not
                                ' used by the solar thermal system, tied to this heating system
                                ' and with heating service; each match is nested under the
                                ' previous one and becomes the new cursor, forming a chain.
                                For index_AC As Integer = 0 To Edificio.Accumuli.Count - 1
                                    Dim accumulo As cl_Accumulo = Edificio.Accumuli(index_AC)
                                    If accumulo.Stato = "STATODIFATTO" Then

                                        If Not accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then

                                            If Edificio.Accumuli(index_AC).GUID_SI_H = Edificio.SistemiImpiantistici_H(IndexSI).GUID And _
                                                Edificio.Accumuli(index_AC).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then

                                                Dim nodoAC As New DevComponents.Tree.Node
                                                nodoAC.Text = TagliaStringa(Edificio.Accumuli(index_AC).Nome)
                                                nodoAC.Style = stileAC
                                                nodoAC.Expanded = True
                                                nodoAC.DragDropEnabled = False
                                                'Il nome non è altro che E-IdCentrale-IdSistema-IdGenerazione-IdSottosistema
                                                nodoAC.Name = "A" & "|" & index_AC.ToString & "|" & "|" & "|" & IndexSI.ToString & "|" & Edificio.SistemiImpiantistici_H(IndexSI).GUID & "|" & index_AC.ToString & "|" & Edificio.Accumuli(index_AC).GUID
                                                nodoAC.Tag = Edificio.Accumuli(index_AC).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H(IndexSI).Nome & ")"
                                                nodoCentrale.Nodes.Add(nodoAC)

                                                nodoCentrale = nodoAC

                                            End If

                                        End If


                                    End If

                                Next

                                ' Second pass with the same tests but keeping only storage used by
                                ' the solar thermal system, so these units land deeper in the
                                ' chain, below any storage added by the first pass.
                                For index_AC As Integer = 0 To Edificio.Accumuli.Count - 1
                                    Dim accumulo As cl_Accumulo = Edificio.Accumuli(index_AC)
                                    If accumulo.Stato = "STATODIFATTO" Then

                                        If accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 Then

                                            If Edificio.Accumuli(index_AC).GUID_SI_H = Edificio.SistemiImpiantistici_H(IndexSI).GUID And _
                                                Edificio.Accumuli(index_AC).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then

                                                Dim nodoAC As New DevComponents.Tree.Node
                                                nodoAC.Text = TagliaStringa(Edificio.Accumuli(index_AC).Nome)
                                                nodoAC.Style = stileAC
                                                nodoAC.Expanded = True
                                                nodoAC.DragDropEnabled = False
                                                'Il nome non è altro che E-IdCentrale-IdSistema-IdGenerazione-IdSottosistema
                                                nodoAC.Name = "A" & "|" & index_AC.ToString & "|" & "|" & "|" & IndexSI.ToString & "|" & Edificio.SistemiImpiantistici_H(IndexSI).GUID & "|" & index_AC.ToString & "|" & Edificio.Accumuli(index_AC).GUID
                                                nodoAC.Tag = Edificio.Accumuli(index_AC).Nome & " (sistema impiantistico: " & Edificio.SistemiImpiantistici_H(IndexSI).Nome & ")"
                                                nodoCentrale.Nodes.Add(nodoAC)

                                                nodoCentrale = nodoAC

                                            End If

                                        End If


                                    End If

                                Next

                                'Creo il nodo della zona riscaldata.
                                For indexZona As Integer = 1 To Progetto.IstanzaProprieta.gb_numZone

                                    ' Zones are read 1-based, from 1 to gb_numZone; with zero
                                    ' zones the loop body never runs and no zone nodes appear.
                                    Dim proprietaZona As clProprietaProgetto.TIPO_ZONE = Progetto.IstanzaProprieta.gb_Zone(indexZona)

                                    'Recupero le info dalla zona riscaldata
                                    ZonaRiscaldata_11300 = New clZonaRiscaldata_11300(Progetto, FolderTemp)
                                    ' The Id is assigned before Recupera_Ramificazioni_2013 is
                                    ' called, so the branches it loads belong to this zone.
                                    ZonaRiscaldata_11300.Id = proprietaZona.id
                                    ZonaRiscaldata_11300.Recupera_Ramificazioni_2013()

                                    ' A zone node is added as a child of the last node in the
                                    ' chain only when the zone uses this system in the existing
                                    ' state; zone nodes become siblings of one another because the
                                    ' cursor does not move to them.
                                    If ZonaRiscaldata_11300.Get_Utilizza_Un_SI_H(Edificio.SistemiImpiantistici_H(IndexSI).GUID, "STATODIFATTO") Then

                                        Dim nodoZona As New DevComponents.Tree.Node
                                        nodoZona.Text = TagliaStringa(proprietaZona.Nome)
                                        nodoZona.Selectable = False
                                        nodoZona.Expanded = True
                                        nodoZona.Style = stileZO
                                        nodoZona.DragDropEnabled = False
                                        nodoCentrale.Nodes.Add(nodoZona)

                                    End If

                                Next

                            End If

                        Next

                    ' In this case the chain is the plant, the first linked solar thermal entry,
                    ' the first linked storage with service C, then a system node showing its
                    ' Codice with the zones below it.
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                        ProgressBar1.Maximum = Edificio.SistemiImpiantistici_W.Count

                        For IndexSI As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1

                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()

                            Application.DoEvents()

                            nodoCentrale = nodoRiferimento

                            ' The plant must serve W and the system GUID must equal the plant's
                            ' GUID_SI_W for any node to be added for this system.
                            If Edificio.CentraliTermiche(index).Serve_W AndAlso _
                            Edificio.SistemiImpiantistici_W(IndexSI).GUID = Edificio.CentraliTermiche(index).GUID_SI_W Then

                                Dim exitST As Boolean = False

                                For index_St As Integer = 0 To Edificio.SolariTermici.Count - 1

                                    If Edificio.SolariTermici(index_St).GUID_SI_W = Edificio.SistemiImpiantistici_W(IndexSI).GUID Then

                                        Dim nodoST As New DevComponents.Tree.Node
                                        nodoST.Text = TagliaStringa(Edificio.SolariTermici(index_St).Nome)
                                        nodoST.Style = stilePA
                                        nodoST.Expanded = True
                                        nodoST.DragDropEnabled = False
                                        nodoCentrale.Nodes.Add(nodoST)

                                        nodoRiferimento = nodoCentrale

                                        nodoCentrale = nodoST

                                        Exit For

                                    End If

                                Next

                                ' Unlike the heating branch, this loop stops at the first matching
                                ' storage, so at most one storage node appears, and it does not
                                ' test Stato.
                                For index_AC As Integer = 0 To Edificio.Accumuli.Count - 1
                                    If Edificio.Accumuli(index_AC).GUID_SI_W = Edificio.SistemiImpiantistici_W(IndexSI).GUID And _
                                        Edificio.Accumuli(index_AC).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then

                                        Dim nodoAC As New DevComponents.Tree.Node
                                        nodoAC.Text = TagliaStringa(Edificio.Accumuli(index_AC).Nome)
                                        nodoAC.Style = stileAC
                                        nodoAC.Expanded = True
                                        nodoAC.DragDropEnabled = False
                                        nodoCentrale.Nodes.Add(nodoAC)

                                        nodoCentrale = nodoAC

                                        Exit For

                                    End If

                                Next

                                'Creo il nodo del sistema impiantistico.
                                Dim nodoSI As New DevComponents.Tree.Node
                                nodoSI.Text = TagliaStringa(Edificio.SistemiImpiantistici_W(IndexSI).Codice)
                                nodoSI.Style = stileSI
                                nodoSI.Expanded = True
                                nodoSI.DragDropEnabled = False
                                ' The system node hangs from the last node of the chain, or from
                                ' the plant node if no solar or storage entry matched; the zones
                                ' below attach to this node, not to the cursor.
                                nodoCentrale.Nodes.Add(nodoSI)


                                'Creo il nodo della zona riscaldata.
                                For indexZona As Integer = 1 To Progetto.IstanzaProprieta.gb_numZone

                                    Dim ProprietaZona As clProprietaProgetto.TIPO_ZONE = Progetto.IstanzaProprieta.gb_Zone(indexZona)

                                    ' Zones flagged ACSassente are skipped before any of their
                                    ' data is loaded.
                                    If ProprietaZona.ACSassente Then Continue For

                                    'Recupero le info dalla zona riscaldata
                                    ZonaRiscaldata_11300 = New clZonaRiscaldata_11300(Progetto, FolderTemp)
                                    ZonaRiscaldata_11300.Id = ProprietaZona.id
                                    ZonaRiscaldata_11300.Recupera_Ramificazioni_2013()

                                    If ZonaRiscaldata_11300.Get_Utilizza_Un_SI_W(Edificio.SistemiImpiantistici_W(IndexSI).GUID, "STATODIFATTO") Then

                                        Dim nodoZona As New DevComponents.Tree.Node
                                        nodoZona.Text = TagliaStringa(ProprietaZona.Nome)
                                        nodoZona.Selectable = False
                                        nodoZona.Expanded = True
                                        nodoZona.Style = stileZO
                                        nodoZona.DragDropEnabled = False
                                        nodoSI.Nodes.Add(nodoZona)

                                    End If

                                Next

                            End If

                        Next

                    ' Here the chain is the plant, the first linked storage with service W, the
                    ' matching existing-state air handling units with service H or HC, then the
                    ' system node and its zones.
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                        ProgressBar1.Maximum = Edificio.SistemiImpiantistici_C.Count

                        For IndexSI As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1

                            ProgressBar1.Value += 1
                            ProgressBar1.Refresh()

                            Application.DoEvents()

                            nodoCentrale = nodoRiferimento

                            If Edificio.CentraliTermiche(index).Serve_C AndAlso _
                            Edificio.SistemiImpiantistici_C(IndexSI).GUID = Edificio.CentraliTermiche(index).GUID_SI_C Then

                                'Creo il nodo dell'accumulo.
                                For index_AC As Integer = 0 To Edificio.Accumuli.Count - 1
                                    If Edificio.Accumuli(index_AC).GUID_SI_C = Edificio.SistemiImpiantistici_C(IndexSI).GUID And _
                                        Edificio.Accumuli(index_AC).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then

                                        Dim nodoAC As New DevComponents.Tree.Node
                                        nodoAC.Text = TagliaStringa(Edificio.Accumuli(index_AC).Nome)
                                        nodoAC.Style = stileAC
                                        nodoAC.Expanded = True
                                        nodoAC.DragDropEnabled = False
                                        nodoCentrale.Nodes.Add(nodoAC)

                                        nodoRiferimento = nodoCentrale

                                        nodoCentrale = nodoAC

                                        Exit For

                                    End If

                                Next


                                ' Each matching air handling unit becomes the new cursor, so
                                ' several units nest one under another rather than side by side.
                                For index_UTA As Integer = 0 To Edificio.UTA.Count - 1
                                    Dim UTA As cl_UTA = Edificio.UTA(index_UTA)
                                    If UTA.Stato = "STATODIFATTO" Then
                                        If UTA.GUID_SI_H = Edificio.SistemiImpiantistici_H(IndexSI).GUID And _
                                        (UTA.Servizio = cl_UTA.E_SERVIZIO_UTA.H Or UTA.Servizio = cl_UTA.E_SERVIZIO_UTA.HC) Then

                                            Dim nodoUTA As New DevComponents.Tree.Node
                                            nodoUTA.Text = TagliaStringa(UTA.Nome)
                                            nodoUTA.Expanded = True
                                            nodoUTA.Style = stileAC
                                            nodoCentrale.Nodes.Add(nodoUTA)
                                            nodoCentrale = nodoUTA

                                        End If

                                    End If
                                Next index_UTA

                                'Creo il nodo del sistema impiantistico.
                                Dim nodoSI As New DevComponents.Tree.Node
                                nodoSI.Text = TagliaStringa(Edificio.SistemiImpiantistici_C(IndexSI).Codice)
                                nodoSI.Style = stileSI
                                nodoSI.Expanded = True
                                nodoSI.DragDropEnabled = False
                                nodoCentrale.Nodes.Add(nodoSI)

                                'Creo il nodo della zona riscaldata.
                                For indexZona As Integer = 1 To Progetto.IstanzaProprieta.gb_numZone

                                    Dim proprietaZona As clProprietaProgetto.TIPO_ZONE = Progetto.IstanzaProprieta.gb_Zone(indexZona)

                                    ' Zones flagged RAFFassente are skipped before any of their
                                    ' data is loaded.
                                    If proprietaZona.RAFFassente Then Continue For

                                    'Recupero le info dalla zona riscaldata
                                    ZonaRiscaldata_11300 = New clZonaRiscaldata_11300(Progetto, FolderTemp)
                                    ZonaRiscaldata_11300.Id = proprietaZona.id
                                    ZonaRiscaldata_11300.Recupera_Ramificazioni_2013()

                                    If ZonaRiscaldata_11300.Get_Utilizza_Un_SI_C(Edificio.SistemiImpiantistici_C(IndexSI).GUID, "STATODIFATTO") Then

                                        Dim nodoZona As New DevComponents.Tree.Node
                                        nodoZona.Text = TagliaStringa(proprietaZona.Nome)
                                        nodoZona.Selectable = False
                                        nodoZona.Expanded = True
                                        nodoZona.Style = stileZO
                                        nodoZona.DragDropEnabled = False
                                        nodoSI.Nodes.Add(nodoZona)

                                    End If

                                Next

                            End If

                        Next

                End Select

                ' Stops after the selected plant, so entries later in the list are never examined
                ' even if they share its GUID.
                Exit For

            End If

        Next index

        ' Pairs with BeginUpdate at the start so the tree redraws once with every node in place;
        ' the zoom is then reset to 1.
        TreeGX1.EndUpdate()
        TreeGX1.Zoom = 1

        ' Reverses the setup done at the start: the tree becomes visible again and the progress
        ' panel is hidden.
        TreeGX1.Visible = True
        PanelProgressBar.Visible = False
        TreeGX1.Refresh()

    End Sub


End Class
