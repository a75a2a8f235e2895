' Commands of ctrLeZone_Centrali that create, delete and duplicate the items listed in AdvTree1:
' entries of pEdificio.SolariTermici, SolariFotovoltaici, MiniEolici, UTA, Accumuli and
' CentraliTermiche. Each command first calls GetSelezione to learn which kind of node is selected,
' and reads pIdSelezionato as an index into that kind's list; -1 means nothing usable is selected
' and leads to an information message. "Nuovo" commands hide the other editors with SpegniTutto,
' show an editor control in PanelRight and record the editing mode in pStato and pStatoNuovo.
' Duplicates clone the item, give it a fresh GUID, add it and rebuild the tree with
' Carica_Griglia(False). Deletions remove the item and clear references to it held by other items,
' then edit the tree in place.
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.Edificio
Imports DevComponents.AdvTree
Imports TERMOLOG.Termolog.ui
Imports TERMOLOG.Archivi.cl_SolareTermico
Imports TERMOLOG.Archivi.cl_SolareTermico.Enum_Tipo
Imports TERMOLOG.Archivi.Importazione
Imports Syncfusion
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.cl_CollezioneGeneratore_DB
Imports TERMOLOG.Archivi.cl_Emettitore.EN442_2014
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.cl_Emettitore
Imports TERMOLOG.Archivi.CDC
Imports TERMOLOG.clGeneratoreBase_XML

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shifts sibling tags down after a node is removed, so each tag still matches the item's index
    ''' in its list. Example: sibling tags 0,1,2,3 and pIdSelezionato = 1 give tags 0,1,1,2. Because
    ''' of On Error Resume Next, a missing selection or parent raises no error to the caller.
    ''' </summary>
    Private Sub SincronizzaTag()
        On Error Resume Next
        Dim c As Integer
        For c = 0 To AdvTree1.SelectedNode.Parent.Nodes.Count - 1
            If (AdvTree1.SelectedNode.Parent.Nodes(c).Tag > pIdSelezionato) Then
                Dim valoreTag As Integer = AdvTree1.SelectedNode.Parent.Nodes(c).Tag
                valoreTag = valoreTag - 1
                AdvTree1.SelectedNode.Parent.Nodes(c).Tag = valoreTag
            End If
        Next
    End Sub

 
    ''' <summary>
    ''' Only a TERMICO entry can be copied onto several centrals. FOTOVOLTAICO and MINIEOLICO
    ''' entries get a single copy in the same collection.
    ''' </summary>
    Public Sub PannelloDuplica()
        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        Select Case sel
            Case E_COSA_HO_SELEZIONATO.TERMICO

                If pIdSelezionato <> -1 Then
                    Dim cont As Integer = 1
                    ' The index refers to the list of active STATODIFATTO entries, not to
                    ' pEdificio.SolariTermici. The source's central is found through its GUID_SI_H
                    ' and GUID_SI_W pair, and its GUID is passed to the dialog.
                    Dim pss = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Item(pIdSelezionato)
                    Dim centrale = pEdificio.CentraliTermiche.Find_By_GUID_SI(pss.GUID_SI_H, pss.GUID_SI_W, "STATODIFATTO")

                    Dim listaNuoveCentrali As List(Of String)
                    Using oForm = New frmSelezioneCentrali(True, centrale.GUID, False)
                        If oForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            listaNuoveCentrali = oForm.CentraliSelezionate
                        Else
                            Exit Sub
                        End If

                    End Using

                    ' Cancelling the dialog or choosing no central exits before anything is
                    ' changed.
                    If listaNuoveCentrali Is Nothing OrElse listaNuoveCentrali.Count = 0 Then Exit Sub

                    Dim nome As String = pss.Nome
                    Dim Nome2 As String = String.Empty
                    ' Each pass clones the pss left by the previous pass, so later copies start
                    ' from earlier copies. The original name stays in nome. cont grows only when a
                    ' copy is added, because Continue For skips the increment. Example: targets A,
                    ' B, C where B already has an entry gives "Copia 1 di X" for A and "Copia 2 di
                    ' X" for C.
                    For Each NuovaCentrale As String In listaNuoveCentrali
                        centrale = pEdificio.CentraliTermiche.Find(NuovaCentrale)
                        pss = pss.Clone
                        pss.Grafico = False
                        ' A copy is linked only to the sides the target central serves. An
                        ' unserved side is set to an empty string.
                        pss.GUID_SI_H = IIf(centrale.Serve_H, centrale.GUID_SI_H, "")
                        pss.GUID_SI_W = IIf(centrale.Serve_W, centrale.GUID_SI_W, "")

                        ' A target that already has an entry with the same GUID_SI_H and GUID_SI_W
                        ' pair is skipped, so each pair keeps a single entry.
                        If Not pEdificio.SolariTermici.Find_By_GUID_SI(pss.GUID_SI_H, pss.GUID_SI_W, "STATODIFATTO") Is Nothing Then Continue For

                        ' devo duplicare l'accumulo
                        If pss.boolHoAccumulo Then
                            ' From the second pass on, pss.GUID_ACCUMULO points at the tank cloned
                            ' in the previous pass. Nome2 is captured only once, so suffixes do
                            ' not pile up. Example: "Boiler" gives "Boiler (1)", then "Boiler
                            ' (2)".
                            Dim acc = pEdificio.Accumuli.Find(pss.GUID_ACCUMULO)
                            If Not acc Is Nothing Then
                                If Nome2 = "" Then Nome2 = acc.Nome
                                acc = acc.Clone
                                acc.Nome = Nome2 & String.Format(" ({0})", cont)
                                acc.GUID_SI_H = centrale.GUID_SI_H
                                acc.GUID_SI_W = centrale.GUID_SI_W
                                acc.GUID = System.Guid.NewGuid().ToString
                                pss.GUID_ACCUMULO = acc.GUID
                                pEdificio.Accumuli.Add(acc)
                            End If

                        End If
                        'duplica il solare termico
                        If pss Is Nothing Then Exit Sub

                        ' Example: nome "Pannello" with cont 2 gives "Copia 2 di Pannello".
                        pss.Nome = String.Format("Copia {0} di " & nome, cont.ToString)

                        ' The source path is read before the GUID is replaced and the destination
                        ' path after it. Any part of the file name that depends on the GUID
                        ' therefore differs between the two paths.
                        Dim NomeFile As String = pss.nomeFileSlrX(folderTemp)
                        pss.GUID = System.Guid.NewGuid().ToString
                        pEdificio.SolariTermici.Add(pss)
                        If IO.File.Exists(NomeFile) Then
                            FileCopy(NomeFile, pss.nomeFileSlrX(folderTemp))
                        End If

                        cont += 1
                    Next

                    ' The tree is rebuilt once after all copies are made, then the last copy built
                    ' is selected.
                    Carica_Griglia(False)
                    Seleziona_Elemento(pss)
                    Exit Sub
                End If

            Case E_COSA_HO_SELEZIONATO.FOTOVOLTAICO
                If pIdSelezionato <> -1 Then

                    ' The index refers to the list returned by
                    ' Get_SolariFotovoltaici_Attivi("STATODIFATTO", False). The clone keeps all
                    ' other fields and gets "Copia di " in front of its name.
                    Dim ss = CType(pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Item(pIdSelezionato).Clone, cl_SolareFotovoltaico)
                    If ss Is Nothing Then Exit Sub
                    ss.Grafico = False
                    ss.Nome = "Copia di " & ss.Nome

                    Dim NomeFile As String = ss.nomeFileSlrY(folderTemp)
                    ss.GUID = System.Guid.NewGuid().ToString
                    pEdificio.SolariFotovoltaici.Add(ss)
                    If IO.File.Exists(NomeFile) Then
                        FileCopy(NomeFile, ss.nomeFileSlrY(folderTemp))
                    End If

                    Carica_Griglia(False)
                    Exit Sub
                End If

            Case E_COSA_HO_SELEZIONATO.MINIEOLICO
                If pIdSelezionato <> -1 Then

                    ' The clone comes from the filtered list built with these exact arguments. No
                    ' file is copied for this kind.
                    Dim mn = CType(pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, cl_MiniEolico.E_TIPO)).Item(pIdSelezionato).Clone, cl_MiniEolico)
                    If mn Is Nothing Then Exit Sub
                    mn.Nome = "Copia di " & mn.Nome

                    mn.GUID = System.Guid.NewGuid().ToString
                    pEdificio.MiniEolici.Add(mn)

                    Carica_Griglia(False)
                    Exit Sub
                End If
        End Select

        ' Reached for any other selection kind, or when pIdSelezionato is -1 in one of the three
        ' cases above.
        MsgBox(My.Resources.Resources.Seleziona_il_pannello_che_vuoi0, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
    End Sub
    ''' <summary>
    ''' The editor is cleared by setting UTA to Nothing before New_Load, so it opens empty. DoEvents
    ''' lets the panel paint before the mode is recorded.
    ''' </summary>
    Public Sub UTANuova()
        SpegniTutto()
        VerificaEsistenza("CtrIMPIANTO_UTA1")
        CtrIMPIANTO_UTA1.UTA = Nothing
        CtrIMPIANTO_UTA1.New_Load(False, "")

        CtrIMPIANTO_UTA1.Visible = True
        CtrIMPIANTO_UTA1.BringToFront()
        PanelRight.Visible = True
        System.Windows.Forms.Application.DoEvents()

        pStato = E_COSA_STO_FACENDO.E_UTA

        pStatoNuovo = pStato
    End Sub


    ''' <summary>
    ''' Unlike the other kinds, pIdSelezionato here indexes pEdificio.UTA directly.
    ''' </summary>
    Public Sub UTAElimina()
        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        If sel <> E_COSA_HO_SELEZIONATO.UTA Then Exit Sub

        If pIdSelezionato <> -1 Then

            If (MsgBox(My.Resources.Resources.Elimino_l_UTA_selezionato, _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                         My.Resources.Resources.Attenzione)) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The node to select afterwards is its previous sibling, or its parent when it is the
            ' first child. This is read now, while the node is still in the tree.
            Dim no As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode

            If no Is Nothing Then no = AdvTree1.SelectedNode.Parent
            Dim GUID As String = pEdificio.UTA(pIdSelezionato).GUID

            ' Iterating backwards keeps RemoveAt from shifting items that have not been visited
            ' yet. Example: matches at 3 and 4 are both removed; a forward loop would skip the
            ' item moved into index 4's place.
            For I As Integer = pEdificio.UTA.Count - 1 To 0 Step -1
                If pEdificio.UTA.Item(I).GUID = GUID Then
                    pEdificio.UTA.RemoveAt(I)
                End If
            Next

            ' Any central linked to the deleted UTA through boolUTA and GUID_UTA is unlinked, so
            ' no central keeps a GUID that no longer resolves.
            For I = 0 To pEdificio.CentraliTermiche.Count - 1
                If pEdificio.CentraliTermiche(I).boolUTA Then
                    If pEdificio.CentraliTermiche(I).GUID_UTA = GUID Then
                        pEdificio.CentraliTermiche(I).boolUTA = False
                        pEdificio.CentraliTermiche(I).GUID_UTA = String.Empty
                    End If
                End If
            Next

            ' The tree is edited in place instead of being rebuilt. The node removal comes first,
            ' and the saved node is selected after it.
            AdvTree1.SelectedNode.Remove()
            AdvTree1.SelectedNode = no
            AdvTree1.Refresh()
            Exit Sub
        End If
        MsgBox(My.Resources.Resources.Seleziona_l_UTA_che_vuoi_elimi, MsgBoxStyle.Information, _
                     My.Resources.Resources.Attenzione)

    End Sub

    ''' <summary>
    ''' Like UTAElimina, this indexes pEdificio.UTA directly. The new GUID keeps GUID-based lookups
    ''' and deletes from touching the source.
    ''' </summary>
    Public Sub UTADuplica()

        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        If sel <> E_COSA_HO_SELEZIONATO.UTA Then Exit Sub

        If pIdSelezionato <> -1 Then
            Dim ut = CType(pEdificio.UTA.Item(pIdSelezionato).Clone, Archivi.cl_UTA)
            If ut Is Nothing Then Exit Sub
            ut.Nome = "Copia di " & ut.Nome
            ut.GUID = System.Guid.NewGuid().ToString
            pEdificio.UTA.Add(ut)
            Carica_Griglia(False)
            Exit Sub
        End If
        MsgBox(My.Resources.Resources.Seleziona_l_UTA_che_vuoi_Dupli, MsgBoxStyle.Information, _
                      My.Resources.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' The dialog starts from the GUIDs of the selected central and generator. Only on OK are its
    ''' results (generator, central, solar use, type) passed into the tank editor. The editor's
    ''' Accumulo is set to Nothing first, so it opens blank.
    ''' </summary>
    Public Sub AccumuloNuovo()
        On Error Resume Next

        Dim frm As New frmNuovoAccumulo()
        frm.GUIDcentrale = pGUIDCentraleSelezionata
        frm.GUIDGeneratore = pGUIDGeneratoreSelezionato
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            SpegniTutto()
            VerificaEsistenza("CtrIMPIANTO_AccumuloRisc1")
            CtrIMPIANTO_AccumuloRisc1.idgeneratore = frm.idgeneratore
            CtrIMPIANTO_AccumuloRisc1.guidcentrale = frm.GUIDcentrale
            CtrIMPIANTO_AccumuloRisc1.UsatoDaPannelloSolareTermico = frm.UsatoDaPannelloSolareTermico
            CtrIMPIANTO_AccumuloRisc1.Accumulo = Nothing
            CtrIMPIANTO_AccumuloRisc1.New_Load(frm.Tipo)

            CtrIMPIANTO_AccumuloRisc1.Visible = True
            CtrIMPIANTO_AccumuloRisc1.BringToFront()
            PanelRight.Visible = True
            System.Windows.Forms.Application.DoEvents()

            pStato = E_COSA_STO_FACENDO.E_NUOVO_ACCUMULO_2014

            pStatoNuovo = pStato
        End If

    End Sub

    Public Sub AccumuloElimina()
        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        If sel <> E_COSA_HO_SELEZIONATO.ACCUMULO Then Exit Sub

        If pIdSelezionato <> -1 Then
            ' The GUID is captured first because the index refers to the active list, which the
            ' removal below changes.
            Dim guidAccumulo = pEdificio.Get_Accumuli_Attivi("STATODIFATTO").Item(pIdSelezionato).GUID

            ' Deletion is refused, naming the entry, while any active solar entry still uses this
            ' tank.
            For Each S In pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")
                If S.boolHoAccumulo And S.GUID_ACCUMULO = guidAccumulo Then
                    MsgBox(My.Resources.Resources.L_accumulo_selezionato_non_può0 & S.Nome & ".", _
                                 MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    Exit Sub
                End If
            Next
            If (MsgBox(My.Resources.Resources.Elimino_l_accumulo_selezionato, _
                       MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                         My.Resources.Resources.Attenzione)) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim no As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
            If no Is Nothing Then no = AdvTree1.SelectedNode.Parent

            ' The removal runs backwards so RemoveAt does not skip entries.
            For I = pEdificio.Accumuli.Count - 1 To 0 Step -1
                If pEdificio.Accumuli.Item(I).GUID = guidAccumulo Then
                    pEdificio.Accumuli.RemoveAt(I)
                End If
            Next
            ' Each active central must have its generators loaded with Carica_INPUT_Generatori
            ' before generatori_XML is read. Every generator that pointed at the tank is unlinked
            ' and saved back to its XML with SalvaXML.
            For Each CT In pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                CT.Carica_INPUT_Generatori(pEdificio, ProgettoCorrente, folderTemp)
                For Each G In CT.generatori_XML
                    If G.boolHoAccumulo_2013 And G.GUID_ACCUMULO_2013 = guidAccumulo Then
                        G.boolHoAccumulo_2013 = False
                        G.GUID_ACCUMULO_2013 = ""
                        G.SalvaXML(G.GUID_XML)
                    End If
                Next

            Next

            AdvTree1.SelectedNode.Remove()
            System.Windows.Forms.Application.DoEvents()
            AdvTree1.SelectedNode = no
            AdvTree1.Refresh()
            Exit Sub
        End If
        MsgBox(My.Resources.Resources.Seleziona_l_accumulo_che_vuoi_, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
    End Sub

    Public Sub AccumuloDuplica()
        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        If sel <> E_COSA_HO_SELEZIONATO.ACCUMULO Then Exit Sub

        If pIdSelezionato <> -1 Then
            ' Tanks of type Puffer are refused with a message; all other types are cloned below.
            If CType(pEdificio.Get_Accumuli_Attivi("STATODIFATTO").Item(pIdSelezionato), Archivi.cl_Accumulo).Tipo = cl_Accumulo.E_TIPO.Puffer Then


                MsgBox("Questo accumulo è di un generatore e non posso duplicarlo", _
          MsgBoxStyle.Information, _
          My.Resources.Resources.Attenzione)
                Exit Sub
            End If
            Dim ac = CType(pEdificio.Get_Accumuli_Attivi("STATODIFATTO").Item(pIdSelezionato).Clone, Archivi.cl_Accumulo)
            If ac Is Nothing Then Exit Sub
            ac.Nome = "Copia di " & ac.Nome

            ac.GUID = System.Guid.NewGuid().ToString
            pEdificio.Accumuli.Add(ac)
            Carica_Griglia(False)

            Exit Sub
        End If
        MsgBox(My.Resources.Resources.Seleziona_l_accumulo_che_vuoi_0, MsgBoxStyle.Information, _
                     My.Resources.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' New_Load gets an empty central GUID and a final False, where CentraleDuplica passes the
    ''' source GUID and True. In both, the three flags are set after New_Load.
    ''' </summary>
    Public Sub CentraleTermicaNuova()
        On Error Resume Next

        SpegniTutto()

        CtrGestioneGeneratori1.New_Load(False, "", "STATODIFATTO", "STATODIFATTO", "", False)


        CtrGestioneGeneratori1.SkipForm = True
        CtrGestioneGeneratori1.KillOnCancel = True
        CtrGestioneGeneratori1.NuovoGeneratore = True
        CtrGestioneGeneratori1.Visible = True
        CtrGestioneGeneratori1.BringToFront()
        PanelRight.Visible = True
        System.Windows.Forms.Application.DoEvents()

        pStato = E_COSA_STO_FACENDO.E_CENTRALE_2014

        pStatoNuovo = pStato
    End Sub

    ''' <summary>
    ''' Removes the selected central along with its dependents. If the central is Ibrida, its
    ''' partner, found through GuidIbrida, is removed too.
    ''' </summary>
    Public Sub CentraleElimina()
        On Error Resume Next

        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        If sel <> E_COSA_HO_SELEZIONATO.CENTRALE_2014 Then Exit Sub
        If pIdSelezionato <> -1 Then
            If (MsgBox(My.Resources.Resources.Elimino_il_sistema_di_generazi, _
                       MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                         My.Resources.Resources.Attenzione)) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim no As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
            If no Is Nothing Then no = AdvTree1.SelectedNode.Parent
            Dim gn As DevComponents.AdvTree.Node
            ' The parent group node is kept so it can be removed once it has no children left.
            gn = AdvTree1.SelectedNode.Parent

            ' The index refers to the active central list, so the GUID is resolved before any
            ' removal changes it.
            Dim GUID = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Item(pIdSelezionato).GUID
            ' gestione centrali ibride
            Dim guidCentraleClone As String = ""
            For i = pEdificio.CentraliTermiche.Count - 1 To 0 Step -1
                If pEdificio.CentraliTermiche(i).GUID = GUID Then
                    Dim ibrida As Boolean = pEdificio.CentraliTermiche(i).Ibrida
                    Dim centraleClone As cl_CentraleTermica = Nothing
                    ' The partner is looked up while the central is still in the collection.
                    If ibrida Then centraleClone = pEdificio.CentraliTermiche.Find(pEdificio.CentraliTermiche(i).GuidIbrida)
                    CentraleEliminaPannelliSolari(GUID)
                    ' This helper finds the central through CentraliTermiche.Find and exits if it
                    ' is missing. It must therefore run before RemoveAt. It also runs before the
                    ' generator records and XML are deleted, since it loads the generators to find
                    ' their tanks.
                    CentraleEliminaAccumuliDiGeneratoriDiCentrale(GUID)
                    CentraleEliminaAccumuliDiCentrale(GUID)
                    clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(GUID, True, folderTemp, False, "STATODIFATTO")
                    pEdificio.CentraliTermiche.RemoveAt(i)

                    If Not centraleClone Is Nothing Then
                        guidCentraleClone = String.Format("C|{0}", centraleClone.GUID)
                        CentraleEliminaPannelliSolari(centraleClone.GUID)
                        CentraleEliminaAccumuliDiGeneratoriDiCentrale(centraleClone.GUID)
                        CentraleEliminaAccumuliDiCentrale(centraleClone.GUID)
                        pEdificio.CentraliTermiche.Remove(centraleClone)
                    End If
                End If
            Next

            AdvTree1.SelectedNode.Remove()

            ' The partner's tree node is named "C|" plus its GUID, the same naming used for the
            ' tags below.
            If guidCentraleClone <> "" Then AdvTree1.FindNodeByName(guidCentraleClone).Remove()

            AdvTree1.SelectedNode = no
            If gn.Nodes.Count = 0 Then gn.Remove()
            ' The remaining STATODIFATTO central nodes are renumbered so each Tag equals that
            ' central's index in the active list, which is how pIdSelezionato is later read.
            ' Centrals with Serve_C are skipped when EdificioNonDotatoDiImpianto_RAFF_2013 is set.
            ' Example: remaining [A, B] gives node "C|A" tag 0 and "C|B" tag 1.
            Dim centraliAttive = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            For i = 0 To centraliAttive.Count - 1
                If centraliAttive.Item(i).Stato = "STATODIFATTO" Then
                    If centraliAttive.Item(i).Serve_C And ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        Continue For
                    End If

                    Dim CalName As String = "C|" & centraliAttive.Item(i).GUID
                    Dim node As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(CalName)
                    If Not node Is Nothing Then
                        node.Tag = i
                    End If
                End If
            Next

            Exit Sub
        End If
        MsgBox(My.Resources.Resources.Seleziona_il_sistema_di_genera, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' Removes at most the one entry that Get_SolareDiCentrale returns for the central.
    ''' </summary>
    Private Sub CentraleEliminaPannelliSolari(guidCentrale As String)
        On Error Resume Next

        Dim pss = pEdificio.Get_SolareDiCentrale(guidCentrale)
        If Not pss Is Nothing Then
            pEdificio.SolariTermici.Remove(pss)
        End If


    End Sub

    ''' <summary>
    ''' Removes at most the one tank that Get_Accumulo_di_Centrale returns for the central.
    ''' </summary>
    Private Sub CentraleEliminaAccumuliDiCentrale(guidCentrale As String)
        On Error Resume Next
        Dim acc = pEdificio.Get_Accumulo_di_Centrale(guidCentrale)
        If Not acc Is Nothing Then
            pEdificio.Accumuli.Remove(acc)
        End If
    End Sub

    ''' <summary>
    ''' The generators are loaded with ClGlobal.prog and ClGlobal.folderTemp. Tanks are gathered
    ''' first and removed afterwards, so Accumuli is not changed while generatori_XML is being
    ''' walked.
    ''' </summary>
    Private Sub CentraleEliminaAccumuliDiGeneratoriDiCentrale(guidCentrale As String)
        On Error Resume Next

        Dim cen As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(guidCentrale)
        If cen Is Nothing Then Exit Sub

        cen.Carica_INPUT_Generatori(pEdificio, ClGlobal.prog, ClGlobal.folderTemp)

        Dim listaCercar As New List(Of cl_Accumulo)()
        For Each gen In cen.generatori_XML
            If gen.boolHoAccumulo_2013 Then

                Dim acc = pEdificio.Accumuli.Find(gen.GUID_ACCUMULO_2013)
                If Not acc Is Nothing Then
                    listaCercar.Add(acc)
                End If
            End If
        Next

        If listaCercar.Count > 0 Then
            For I = 0 To listaCercar.Count - 1
                pEdificio.Accumuli.Remove(listaCercar.Item(I))
            Next

        End If

    End Sub

    ''' <summary>
    ''' Removes at most the one tank that Get_Accumulo_di_SolareTermico returns. This helper has no
    ''' On Error handler, so its errors reach the caller.
    ''' </summary>
    Private Sub CentraleEliminaAccumuliDiSolareTermico(guidSolareTermico As String)
        Dim acc = pEdificio.Get_Accumulo_di_SolareTermico(guidSolareTermico)
        If Not acc Is Nothing Then
            pEdificio.Accumuli.Remove(acc)
        End If
    End Sub

    ''' <summary>
    ''' No collection is changed here. The generator editor is loaded from the source central with a
    ''' final True argument, and the copy is only made when the user confirms in that editor.
    ''' </summary>
    Public Sub CentraleDuplica()
        On Error Resume Next
        Dim sel As E_COSA_HO_SELEZIONATO
        GetSelezione(sel)

        Select Case sel
            Case E_COSA_HO_SELEZIONATO.CENTRALE_2014, E_COSA_HO_SELEZIONATO.ACCUMULO
                If pIdSelezionato <> -1 Then

                    'qui devo solo aprire
                    Visualizza_Panel_Registra_Annulla()

                    SpegniTutto()

                    ' pIdSelezionato indexes the active centrals list, or the active tanks list
                    ' when a tank is selected, in which case the tank's central is used.
                    Dim guidCentraleSel As String
                    If sel = E_COSA_HO_SELEZIONATO.ACCUMULO Then
                        guidCentraleSel = pEdificio.Get_Accumuli_Attivi("STATODIFATTO").Item(pIdSelezionato).GUIDCentrale
                    Else
                        guidCentraleSel = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Item(pIdSelezionato).GUID
                    End If
                    CtrGestioneGeneratori1.New_Load(False _
                                    , guidCentraleSel _
                                    , "STATODIFATTO" _
                                    , "STATODIFATTO" _
                                    , "" _
                                    , True _
                                    )


                    CtrGestioneGeneratori1.SkipForm = True
                    CtrGestioneGeneratori1.KillOnCancel = True
                    CtrGestioneGeneratori1.NuovoGeneratore = True
                    CtrGestioneGeneratori1.Visible = True
                    CtrGestioneGeneratori1.BringToFront()
                    PanelRight.Visible = True
                    System.Windows.Forms.Application.DoEvents()

                    pStato = E_COSA_STO_FACENDO.E_CENTRALE_2014

                    pStatoNuovo = pStato
                    Exit Sub
                End If

        End Select
        MsgBox(My.Resources.Resources.Seleziona_il_sistema_di_genera0, MsgBoxStyle.Information, _
                      My.Resources.Resources.Attenzione)
    End Sub


End Class
