' Event handlers for a user control that edits the service C data of heated zones. They cover four
' areas: turning a second branch on or off, moving the tree selection between nodes, painting a
' panel border, and copying editor data to other zones and systems. The branch toggle and the copy
' routines read the current system through GetGUIDSI and a zone loaded by id, and they mark or
' save changes through the editor controls. The Precedente/Prossimo handlers share AdvTree1's
' selected node and the pLista* name lists. The copy routines first save pending edits with
' RegistraModifiche, then show frmSI_CopiaSuUI, apply the data to each chosen zone and system, and
' reload the grid once at the end.
Imports TERMOLOG.Archivi

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

#Region " Ramificazione"


    ''' <summary>
    ''' Enables the priority label and combo to match the checkbox. It then takes the first matching
    ''' branch among the emission, regulation and water-distribution flags, tested in that order.
    ''' When the box is checked and the current system has no second branch for the selected zone
    ''' yet, a new one is built and loaded into the second editor of that area.
    ''' </summary>
    Private Sub chkAttivaRamificazione2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAttivaRamificazione2.CheckedChanged

        ' Any statement that raises an error is skipped and execution continues with the next one,
        ' so the handler never stops partway with an exception.
        On Error Resume Next

        lblPrioritaRamificazioni.Enabled = chkAttivaRamificazione2.Checked
        cmbPrioritaRamificazioni.Enabled = chkAttivaRamificazione2.Checked

        If pEmissioneRAM_Selezionata Then
            If Not CtrZONA_Emissione2 Is Nothing Then CtrZONA_Emissione2.Enabled = chkAttivaRamificazione2.Checked
            If chkAttivaRamificazione2.Checked Then
                ' A fresh zone object is filled through RecuperaZonaDaDB for IdZonaSelezionata, so
                ' the branch lookup below works on that loaded zone rather than on the editors'
                ' contents.
                Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                RecuperaZonaDaDB(IdZonaSelezionata, zona, Nothing)
                ''se è la prima volta che premo il pulsante, devo creare una ramificazione
                If GetRam_di_SI_C_corrente(GetGUIDSI, zona, False, False) Is Nothing Then
                    ' A Nothing result from GetRam_di_SI_C_corrente means no branch exists yet,
                    ' and only then is a new cl_Ramificazione_C created, tied to the GUID of the
                    ' system found by GetGUIDSI. Re-checking the box when a branch already exists
                    ' therefore leaves pSecondaRamificazione unchanged.
                    Me.pSecondaRamificazione = New Archivi.cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).GUID)
                    ' The default name is built with the same arguments, 1 and service C, in all
                    ' three areas.
                    pSecondaRamificazione.Nome = Archivi.cl_Ramificazione.CreaNome_Default(1, ClDati.E_SINGOLO_SERVIZIO.C)
                    ' The emission editor's Mostra receives both the zone and the new branch.
                    Me.CtrZONA_Emissione2.Mostra(zona, pSecondaRamificazione)
                End If

            End If
            ' Both editors are flagged as modified whether the box was checked or unchecked, so
            ' the toggle itself counts as an unsaved change.
            CtrZONA_Emissione1.FlipModificato(True)
            CtrZONA_Emissione2.FlipModificato(True)
        ElseIf pRegolazioneRAM_Selezionata Then
            If Not CtrZONA_Regolazione1 Is Nothing Then CtrZONA_Regolazione2.Enabled = chkAttivaRamificazione2.Checked
            If chkAttivaRamificazione2.Checked Then
                Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                RecuperaZonaDaDB(IdZonaSelezionata, zona, Nothing)
                ''se è la prima volta che premo il pulsante, devo creare una ramificazione
                If GetRam_di_SI_C_corrente(GetGUIDSI, zona, False, False) Is Nothing Then
                    Me.pSecondaRamificazione = New Archivi.cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).GUID)
                    pSecondaRamificazione.Nome = Archivi.cl_Ramificazione.CreaNome_Default(1, ClDati.E_SINGOLO_SERVIZIO.C)
                    ' Unlike the emission editor, the regulation editor's Mostra takes only the
                    ' branch.
                    Me.CtrZONA_Regolazione2.Mostra(pSecondaRamificazione)
                End If

            End If
            CtrZONA_Regolazione1.FlipModificato(True)
            CtrZONA_Regolazione2.FlipModificato(True)
        ElseIf pDistribuzioneAcquaRAM_Selezionata Then
            If Not CtrIMPIANTO_Distribuzione_C_Acqua1 Is Nothing Then CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled = chkAttivaRamificazione2.Checked

            If chkAttivaRamificazione2.Checked Then
                Dim zona As New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                RecuperaZonaDaDB(IdZonaSelezionata, zona, Nothing)
                ''se è la prima volta che premo il pulsante, devo creare una ramificazione
                If GetRam_di_SI_C_corrente(GetGUIDSI, zona, False, False) Is Nothing Then
                    Me.pSecondaRamificazione = New Archivi.cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).GUID)
                    pSecondaRamificazione.Nome = Archivi.cl_Ramificazione.CreaNome_Default(1, ClDati.E_SINGOLO_SERVIZIO.C)

                    ' The water editor is loaded through New_Load instead of Mostra, in
                    ' secondary-distribution mode, for the selected zone and the new branch's
                    ' GUID.
                    Me.CtrIMPIANTO_Distribuzione_C_Acqua2.New_Load(GetGUIDSI, ClGlobal.edificio, ClGlobal.folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO, Me.IdZonaSelezionata, Me.pSecondaRamificazione.GUID)
                End If

            End If
            ' Same as the other areas: both water editors are marked modified on every toggle.
            Me.CtrIMPIANTO_Distribuzione_C_Acqua1.FlipModificato(True)
            Me.CtrIMPIANTO_Distribuzione_C_Acqua2.FlipModificato(True)
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Draws a silver line along the panel's top edge and another down its left edge, with lengths
    ''' taken from PanelRight's width and height.
    ''' </summary>
    Private Sub PanelRiassuntoZone_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelRiassuntoZone.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelRight.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, PanelRight.Height)
    End Sub

#Region " treelist"

    Private Sub btnComprimiTutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComprimiTutto.Click
        AdvTree1.CollapseAll()
    End Sub

    ''' <summary>
    ''' Toggles the selected subtree: a collapsed node is fully expanded, an expanded one is fully
    ''' collapsed, and in both cases the node is scrolled into view. With no selection, nothing
    ''' happens.
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEspandiSoloSelezione.Click
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If AdvTree1.SelectedNode.Expanded = False Then
            AdvTree1.SelectedNode.ExpandAll()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.CollapseAll()
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub btnEspandiTutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEspandiTutto.Click
        AdvTree1.ExpandAll()
    End Sub


    ''' <summary>
    ''' Moves the selection to the previous regulation node, and both regulation editors share this
    ''' handler and pListaRegolazione1. Stepping back from the first entry wraps to the last; with 3
    ''' names and the selection at index 0, Index becomes -1 and then 2. If the selected name is not
    ''' in the list, the selection stays and is only scrolled into view.
    ''' </summary>
    Private Sub CtrZONA_Regolazione1_Prec(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Regolazione1.Precedente, CtrZONA_Regolazione2.Precedente
        'devo trovare il numero della Regolazione e mandare al precedente
        On Error Resume Next

        Dim Index As Integer = pListaRegolazione1.IndexOf(AdvTree1.SelectedNode.Name)
        If Index <> -1 Then
            Index -= 1
            If Index = -1 Then
                Index = pListaRegolazione1.Count - 1
            End If

            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaRegolazione1(Index))
        End If
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Moves forward through pListaRegolazione1, wrapping from the last entry to the first; with 3
    ''' names and the selection at index 2, Index becomes 3 and then 0. An empty list gives IndexOf
    ''' -1, so the selection is not changed.
    ''' </summary>
    Private Sub CtrZONA_Regolazione1_Pross(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Regolazione1.Prossimo, CtrZONA_Regolazione2.Prossimo
        'devo trovare il numero della Regolazione e mandare al prossimo
        On Error Resume Next

        Dim Index As Integer = pListaRegolazione1.IndexOf(AdvTree1.SelectedNode.Name)
        If Index <> -1 Then
            Index += 1
            If Index >= pListaRegolazione1.Count Then
                Index = 0
            End If
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaRegolazione1(Index))
        End If

        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Same backward wrap as for regulation, but over pListaEmissioni1, and shared by both emission
    ''' editors.
    ''' </summary>
    Private Sub CtrZONA_Emissione1_Precedente(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione1.Precedente, CtrZONA_Emissione2.Precedente
        'devo trovare il numero della Emissione e mandare al precedente
        On Error Resume Next

        Dim Index As Integer = pListaEmissioni1.IndexOf(AdvTree1.SelectedNode.Name)
        If Index <> -1 Then
            Index -= 1
            If Index = -1 Then
                Index = pListaEmissioni1.Count - 1
            End If

            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaEmissioni1(Index))
        End If
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Forward wrap over pListaEmissioni1; stepping past the last entry returns to index 0.
    ''' </summary>
    Private Sub CtrZONA_Emissione1_Prossimo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione1.Prossimo, CtrZONA_Emissione2.Prossimo
        'devo trovare il numero della Emissione e mandare al prossimo
        On Error Resume Next

        Dim Index As Integer = pListaEmissioni1.IndexOf(AdvTree1.SelectedNode.Name)
        If Index <> -1 Then
            Index += 1
            If Index >= pListaEmissioni1.Count Then
                Index = 0
            End If
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaEmissioni1(Index))
        End If

        AdvTree1.SelectedNode.EnsureVisible()

    End Sub


    ''' <summary>
    ''' Chooses the list from the raising editor's Come mode: the primary system mode uses
    ''' pListaDistribuzionePrimaria1, secondary uses pListaDistribuzioneSecondaria1, and tertiary
    ''' uses pListaDistribuzioneTerziaria1. Any other mode leaves the selection where it is. Within
    ''' the chosen list, stepping back from index 0 wraps to Count - 1.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_C_Acqua1_Precedente(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_C_Acqua1.Precedente, CtrIMPIANTO_Distribuzione_C_Acqua2.Precedente
        'devo trovare il numero della DistribuzioneAcqua e mandare al Precedente
        On Error Resume Next

        Dim Index As Integer
        ' The sender is cast to the water editor type, so this handler relies on only the two
        ' water editors raising these events.
        Select Case CType(sender, ctrIMPIANTO_Distribuzione_C_Acqua).Come
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                Index = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index -= 1
                    If Index = -1 Then
                        Index = pListaDistribuzionePrimaria1.Count - 1
                    End If

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO
                Index = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index -= 1
                    If Index = -1 Then
                        Index = pListaDistribuzioneSecondaria1.Count - 1
                    End If

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO
                Index = pListaDistribuzioneTerziaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index -= 1
                    If Index = -1 Then
                        Index = pListaDistribuzioneTerziaria1.Count - 1
                    End If

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneTerziaria1(Index))
                End If

        End Select
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Forward counterpart of the handler above, using the same mode-to-list choice; stepping past
    ''' the last entry of the chosen list returns to index 0.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_C_Acqua1_Prossimo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_C_Acqua1.Prossimo, CtrIMPIANTO_Distribuzione_C_Acqua2.Prossimo
        'devo trovare il numero della DistribuzioneAcqua e mandare alprossimo
        On Error Resume Next

        Dim Index As Integer
        Select Case CType(sender, ctrIMPIANTO_Distribuzione_C_Acqua).Come
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                Index = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index += 1
                    If Index >= pListaDistribuzionePrimaria1.Count Then
                        Index = 0
                    End If
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO
                Index = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index += 1
                    If Index >= pListaDistribuzioneSecondaria1.Count Then
                        Index = 0
                    End If
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO
                Index = pListaDistribuzioneTerziaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index += 1
                    If Index >= pListaDistribuzioneTerziaria1.Count Then
                        Index = 0
                    End If
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneTerziaria1(Index))
                End If

        End Select
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' The air editor uses the same primary and secondary lists as the water editors:
    ''' E_DISTRIBUZIONE_SI maps to the primary list and E_DISTRIBUZIONE_SECONDARIO to the secondary
    ''' one. Only the first air editor is wired to this handler.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_Aria1_Precedente(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_Aria1.Precedente
        'devo trovare il numero della impianto di distribuzione aria e mandare al precedente
        On Error Resume Next

        Dim Index As Integer
        Select Case CType(sender, ctrIMPIANTO_Distribuzione_Aria).Come
            Case ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SI
                Index = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index -= 1
                    If Index = -1 Then
                        Index = pListaDistribuzionePrimaria1.Count - 1
                    End If

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO
                Index = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index -= 1
                    If Index = -1 Then
                        Index = pListaDistribuzioneSecondaria1.Count - 1
                    End If

                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(Index))
                End If

        End Select
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    ''' <summary>
    ''' Forward step for the air editor over the same two lists, wrapping from the last entry to
    ''' index 0.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_Aria1_Prossimo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_Aria1.Prossimo
        'devo trovare il numero della impianto di distribuzione aria e mandare al prossimo 
        On Error Resume Next

        Dim Index As Integer
        Select Case CType(sender, ctrIMPIANTO_Distribuzione_Aria).Come

            Case ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SI
                Index = pListaDistribuzionePrimaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index += 1
                    If Index >= pListaDistribuzionePrimaria1.Count Then
                        Index = 0
                    End If
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzionePrimaria1(Index))
                End If
            Case ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO
                Index = pListaDistribuzioneSecondaria1.IndexOf(AdvTree1.SelectedNode.Name)
                If Index <> -1 Then
                    Index += 1
                    If Index >= pListaDistribuzioneSecondaria1.Count Then
                        Index = 0
                    End If
                    AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pListaDistribuzioneSecondaria1(Index))
                End If

        End Select
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

#End Region

#Region " Copia "


    ''' <summary>
    ''' These wrappers forward each copy event with the section to copy; events from the first
    ''' emission editor pass True and those from the second pass False.
    ''' </summary>
    Private Sub CtrZONA_Emissione1_Copia_SistemaEmissione(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione1.Copia_SistemaEmissione
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.SistemaEmissione, True)
    End Sub
    Private Sub CtrZONA_Emissione1_Copia_Aux(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione1.Copia_Aux
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.Aux, True)
    End Sub
    Private Sub CtrZONA_Emissione1_Copia_Terminali(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione1.Copia_Terminali
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.TerminaliEmissione, True)
    End Sub


    Private Sub ctrZONA_Emissione_20132_Copia_SistemaEmissione(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione2.Copia_SistemaEmissione
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.SistemaEmissione, False)
    End Sub
    Private Sub ctrZONA_Emissione_20132_Copia_Aux(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione2.Copia_Aux
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.Aux, False)
    End Sub
    Private Sub ctrZONA_Emissione_20132_Copia_Terminali(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrZONA_Emissione2.Copia_Terminali
        Me.CopiaEmissione(ctrZONA_Emissione_2013.ESEZIONE.TerminaliEmissione, False)
    End Sub

    ''' <summary>
    ''' Saves pending edits first and abandons the copy if RegistraModifiche returns False. It then
    ''' sets up the dialog with the current system's Tipologia and analytic-distribution flag. On
    ''' OK, listaZone maps each zone id to a list of system GUID strings, and every zone/system pair
    ''' gets section cosa written by the chosen editor. The zone is saved with Registra_Zona after
    ''' each pair.
    ''' </summary>
    Private Sub CopiaEmissione(cosa As ctrZONA_Emissione_2013.ESEZIONE, prima As Boolean)
        ' With Resume Next, a failure on one pair does not end the loop; execution goes on with
        ' the following statement.
        On Error Resume Next
        If Me.Modificato Then
            If Not Me.RegistraModifiche Then Exit Sub
        End If
        Dim frm As New frmSI_CopiaSuUI
        frm.tipoSI = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Tipologia
        frm.Analitico = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica
        frm.Servizio = ClDati.E_SINGOLO_SERVIZIO.C
        If frm.ShowDialog() = DialogResult.OK Then
            'copio
            Dim zona As Edificio.clZonaRiscaldata_11300
            For Each kvp As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                For j = 0 To kvp.Value.Count - 1
                    ' A new zone object is read for every system in the zone's list, so a zone
                    ' listed with two systems is read and saved twice, each pass starting from
                    ' what readFromDB returns at that moment.
                    zona = New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                    zona.readFromDB(Nothing, kvp.Key, True, False)
                    If prima Then
                        ' prima picks both the editor and the third argument of
                        ' GetRam_di_SI_C_corrente, so data from the second editor goes to the
                        ' destination's branch looked up with False.
                        CtrZONA_Emissione1.Registra(zona, GetRam_di_SI_C_corrente(kvp.Value(j), zona, prima, False), cosa)
                    Else
                        CtrZONA_Emissione2.Registra(zona, GetRam_di_SI_C_corrente(kvp.Value(j), zona, prima, False), cosa)
                    End If
                    Registra_Zona(zona)
                Next
            Next
            ' The grid is reloaded once, after all pairs, and only when the dialog returned at
            ' least one zone.
            If frm.listaZone.Count > 0 Then Carica_Griglia(False)
        End If
        ' The dialog is disposed on both the OK and the cancel path.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' The first regulation editor copies with True and the second with False.
    ''' </summary>
    Private Sub CtrZONA_Regolazione1_Copia_Regolazione(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Regolazione1.Copia_Regolazione
        CopiaRegolazione(True)
    End Sub
    Private Sub CtrZONA_Regolazione2_Copia_Regolazione(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrZONA_Regolazione2.Copia_Regolazione
        CopiaRegolazione(False)
    End Sub
    ''' <summary>
    ''' Follows the same save, dialog, per-pair write, save and reload steps as CopiaEmissione. The
    ''' difference is that Registra receives only the destination branch, with no zone and no
    ''' section selector.
    ''' </summary>
    Private Sub CopiaRegolazione(prima As Boolean)
        On Error Resume Next
        If Me.Modificato Then
            If Not Me.RegistraModifiche Then Exit Sub
        End If
        Dim frm As New frmSI_CopiaSuUI
        frm.tipoSI = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Tipologia
        frm.Analitico = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica
        frm.Servizio = ClDati.E_SINGOLO_SERVIZIO.C
        If frm.ShowDialog() = DialogResult.OK Then
            'copio
            Dim zona As Edificio.clZonaRiscaldata_11300
            For Each kvp As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                For j = 0 To kvp.Value.Count - 1
                    zona = New Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                    zona.readFromDB(Nothing, kvp.Key, True, False)
                    If prima Then
                        CtrZONA_Regolazione1.Registra(GetRam_di_SI_C_corrente(kvp.Value(j), zona, prima, False))
                    Else
                        CtrZONA_Regolazione2.Registra(GetRam_di_SI_C_corrente(kvp.Value(j), zona, prima, False))
                    End If
                    Registra_Zona(zona)
                Next
            Next
            If frm.listaZone.Count > 0 Then Carica_Griglia(False)
        End If
        frm.Dispose()

    End Sub


    ''' <summary>
    ''' One handler serves both copy events of both water editors. IsPrima tells the editors apart,
    ''' and the raising editor's Come mode decides what is copied. Any exception leaves the Try
    ''' block at once, so later zones are not processed, the grid is not reloaded and the dialog is
    ''' not disposed.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_c_Acqua1_Copia_Aux(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_C_Acqua1.Copia_Distribuzione, CtrIMPIANTO_Distribuzione_C_Acqua1.Copia_DistribuzioneAnalitico, CtrIMPIANTO_Distribuzione_C_Acqua2.Copia_Distribuzione, CtrIMPIANTO_Distribuzione_C_Acqua2.Copia_DistribuzioneAnalitico
        If Modificato Then
            If Not RegistraModifiche() Then Exit Sub
        End If
        Try

            ' The current system's DistribuzioneIdronica is the source for the primary-mode copy;
            ' the other modes take their pipes from the editor instead.
            Dim si_origine As Archivi.cl_Distribuzione_SI_Acqua_H_C = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).DistribuzioneIdronica

            Dim frm As New frmSI_CopiaSuUI
            frm.tipoSI = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Tipologia
            frm.Analitico = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica
            frm.Servizio = ClDati.E_SINGOLO_SERVIZIO.C
            If frm.ShowDialog() = DialogResult.OK Then
                Dim zonasel As String
                Dim Ram As String

                ' IsPrima is True only for the first water editor. compoDestinazione is the editor
                ' that raised the event, and its Come mode and pipes are what get copied.
                Dim IsPrima As Boolean = (sender Is Me.CtrIMPIANTO_Distribuzione_C_Acqua1)
                Dim compoDestinazione = CType(sender, ctrIMPIANTO_Distribuzione_C_Acqua)
                'copio
                For Each kvp As KeyValuePair(Of Integer, List(Of String)) In frm.listaZone
                    For j = 0 To kvp.Value.Count - 1
                        zonasel = kvp.Value(j)
                        ' esiste già una ram vuota? AVVERRA SOLO SE E' NUOVA RAMIFICAZIONE. 
                        Select Case compoDestinazione.Come
                            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                                ' In primary mode each system GUID from the dialog is looked up
                                ' directly, and its DistribuzioneIdronica is overwritten.
                                Dim sidelegatoErede As Archivi.cl_Distribuzione_SI_Acqua_H_C = Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(zonasel).DistribuzioneIdronica

                                ' frm.Analitico was set from the source system. When it is False,
                                ' only the combo choices, the fixed-temperature flag and EtaD are
                                ' copied.
                                If Not frm.Analitico Then

                                    sidelegatoErede.cmbImpianto = si_origine.cmbImpianto
                                    sidelegatoErede.cmbTipoDistribuzione_C = si_origine.cmbTipoDistribuzione_C
                                    sidelegatoErede.cmbIsolamentoDistribuzione = si_origine.cmbIsolamentoDistribuzione
                                    sidelegatoErede.cmbAltezzaEdificio = si_origine.cmbAltezzaEdificio

                                    'alias sistema idrico del generatore (x temp fissa)
                                    sidelegatoErede.boolSistemaGenerazioneTemperaturaFissa_2013 = si_origine.boolSistemaGenerazioneTemperaturaFissa_2013
                                    'alias rendimento distribuzone espressamente citata in UNI_TS_11300P2_oss_D_5_2_2_Distribuzione "Distribuzione ,Rendimento = 1 in caso di circolazione dell'aria all'interno dell'involucro edilizio!"

                                    sidelegatoErede.EtaD = si_origine.EtaD

                                    ''PROPRIETA' NON COPIATE (non mettere subito i parametri principali uguali al generatore):
                                    'CodiceUNI_8364()
                                    'T_f_des_gen_2013
                                    'boolPortataTemperaturaMandataCostanti_2013
                                    'cmbTipoDistribuzione_C
                                    'isolamento - regolazione_C
                                Else
                                    ' In analytic mode Tubazioni receives the result of Clone on
                                    ' the source collection rather than the source collection
                                    ' itself.
                                    sidelegatoErede.Tubazioni = CType(si_origine.Tubazioni.Clone(), Archivi.clCollezioneTubazioni)
                                    ' Each pipe is then initialised again against the destination
                                    ' distribution and the destination system GUID.
                                    sidelegatoErede.Tubazioni.ForEach(Sub(Tub)
                                                                          Tub.InizzializzaDatiTubazioniSecondoCircolatore_C(sidelegatoErede, zonasel)
                                                                      End Sub)

                                    ' The analytic path also copies the constant flow/temperature
                                    ' flag, the fixed-temperature flag, T_f_des_gen_2013 and the
                                    ' room-regulation flag.
                                    sidelegatoErede.boolPortataTemperaturaMandataCostanti_2013 = si_origine.boolPortataTemperaturaMandataCostanti_2013

                                    sidelegatoErede.boolSistemaGenerazioneTemperaturaFissa_2013 = si_origine.boolSistemaGenerazioneTemperaturaFissa_2013

                                    sidelegatoErede.T_f_des_gen_2013 = si_origine.T_f_des_gen_2013

                                    sidelegatoErede.boolRegolazioneDiAmbienteH_Idronica_2013 = si_origine.boolRegolazioneDiAmbienteH_Idronica_2013

                                End If


                            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO
                                ' In secondary mode the pipes come from the raising editor's
                                ' getTubazioni. The destination zone is built from its id and the
                                ' GUID returned by GetGUIDZona, and only its branches are loaded.
                                Dim tubs = compoDestinazione.getTubazioni
                                Dim clZ As New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                                clZ.Id = kvp.Key
                                clZ.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                                clZ.Recupera_Ramificazioni_2013()
                                Dim ramOrigine As Archivi.cl_Ramificazione_C = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, False)
                                ' When copying to the second branch and the first lookup finds
                                ' none, the call is repeated with the last argument True. The
                                ' lookup with False that follows then reads the GUID, which relies
                                ' on the branch now being found.
                                If Not IsPrima AndAlso ramOrigine Is Nothing Then
                                    ramOrigine = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, True)
                                End If

                                Ram = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, False).GUID

                                ' Existing secondary pipes of service C for this zone and branch
                                ' are removed first, so repeating a copy replaces the pipes
                                ' instead of adding to them.
                                ClGlobal.edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, kvp.Key, Ram)
                                For Each oTub In tubs
                                    ' Each pipe is cloned and assigned to the destination zone id
                                    ' and branch GUID. Its emission-terminal link is cleared to an
                                    ' empty string, so the copy is tied to no terminal.
                                    Dim nooTub = CType(oTub.Clone, Archivi.clTubazione)
                                    nooTub.GUID_appartenenza = kvp.Key
                                    nooTub.GUID_Ramificazione_2013 = Ram

                                    nooTub.GUID_TerminaleEmissione_tr_2013 = ""
                                    ClGlobal.edificio.Tubazioni_ACQUA_Utenza_Secondario_C.Add(nooTub)
                                Next
                                ' Saves the destination zone's branches, including one added by
                                ' the lookup above.
                                clZ.Salva_Ramificazioni_2013()
                                clZ = Nothing

                            ' Tertiary mode repeats the secondary steps but removes and adds pipes
                            ' in the tertiary collection.
                            Case ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO
                                Dim tubs = compoDestinazione.getTubazioni
                                Dim clZ As New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                                clZ.Id = kvp.Key
                                clZ.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                                clZ.Recupera_Ramificazioni_2013()
                                Dim ramOrigine As Archivi.cl_Ramificazione_C = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, False)
                                If Not IsPrima AndAlso ramOrigine Is Nothing Then
                                    ramOrigine = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, True)
                                End If

                                Ram = GetRam_di_SI_C_corrente(zonasel, clZ, IsPrima, False).GUID

                                ClGlobal.edificio.Remove_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, kvp.Key, Ram)
                                For Each oTub In tubs
                                    Dim nooTub = CType(oTub.Clone, Archivi.clTubazione)
                                    nooTub.GUID_appartenenza = kvp.Key
                                    nooTub.GUID_Ramificazione_2013 = Ram

                                    nooTub.GUID_TerminaleEmissione_tr_2013 = ""
                                    ClGlobal.edificio.Tubazioni_ACQUA_Terziario_C.Add(nooTub)
                                Next
                                clZ.Salva_Ramificazioni_2013()
                                clZ = Nothing
                        End Select


                    Next
                Next
                compoDestinazione = Nothing

                ' The grid is reloaded once after all zones, and only if any zone was chosen.
                If frm.listaZone.Count > 0 Then Carica_Griglia(False)

            End If
            frm.Dispose()

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
