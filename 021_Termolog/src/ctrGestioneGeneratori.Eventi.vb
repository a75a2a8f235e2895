Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Classi_VMC
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.Controls

Partial Public Class ctrGestioneGeneratori
    Inherits UserControl

#Region "DAL TREE AL MENU"

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click

        On Error Resume Next

        '? Singolo generatore o tutta la centrale
        Dim nodo As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        ' Only the root node, which stands for the plant, can be duplicated. A generator node
        ' raises nothing here.
        If nodo.Equals(AdvTree1.Nodes(0)) Then

            'Utente vuole duplicare la centrale
            RaiseEvent ev_duplicaCentrale(nodo.Name)

        End If

    End Sub

    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click

        On Error Resume Next

        '? Nuovo generatore o nuova centrale
        Dim nodo As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        ' On the root node a new plant is created. Anywhere else a generator is added to the plant
        ' that owns the selected node.
        If nodo.Equals(AdvTree1.Nodes(0)) Then

            'Utente vuole creare una nuova centrale
            RaiseEvent ev_nuovaCentrale()

        Else

            'Utente vuole creare un nuovo generatore secondo quello
            'che e` impostato nella centrale
            NuovoGeneratoreToolStripMenuItem.PerformClick()

        End If

    End Sub

    Private Sub NuovoGeneratoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoGeneratoreToolStripMenuItem.Click

        On Error Resume Next

        '? Assegna nuovo generatore ad una centrale che non ne ha o ad un'altra centrale ?
        Dim nodo As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        Dim servizioCT As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim idCentraleTermica As String = String.Empty

        ' The root node's Name holds the plant GUID, while a generator node's Name holds its
        ' GUID_XML. That is why the two branches search different lists.
        If nodo.Equals(AdvTree1.Nodes(0)) Then

            '? Nuova centrale
            For f = 0 To pEdificio.CentraliTermiche.Count - 1

                '? Cerca la centrale selezionata a archi (0,1,2,...N) ?
                If pEdificio.CentraliTermiche(f).GUID = nodo.Name Then
                    servizioCT = pEdificio.CentraliTermiche(f).Servizio
                    idCentraleTermica = pEdificio.CentraliTermiche(f).GUID
                End If

            Next

        Else

            '? Aggiungi generatore alla centrale cercando il generatore tra la lista dei
            '? generatori associati a tutte le centrali
            '? 08/07/2013

            For f = 0 To pEdificio.CentraliTermiche.Count - 1

                For g = 0 To pEdificio.CentraliTermiche(f).generatori_XML.Count - 1

                    If pEdificio.CentraliTermiche(f).generatori_XML(g).GUID_XML = nodo.Name Then
                        servizioCT = pEdificio.CentraliTermiche(f).Servizio
                        idCentraleTermica = pEdificio.CentraliTermiche(f).GUID
                        ' Exit For leaves only the inner loop. The outer loop keeps scanning, so a
                        ' later plant holding the same GUID_XML would overwrite servizioCT and
                        ' idCentraleTermica.
                        Exit For
                    End If

                Next

            Next

        End If

        ' If no plant matched, servizioCT keeps the enum default (zero) and idCentraleTermica
        ' stays empty. Services not listed below, such as RISC_RAFFR and RISC_ACS_RAFFR, raise no
        ' event.
        Select Case servizioCT

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                RaiseEvent ev_nuovoGeneratore(False, True, idCentraleTermica)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                RaiseEvent ev_nuovoGeneratore(True, False, idCentraleTermica)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                '? 04/07/2013 - Niente accumulo
                RaiseEvent ev_nuovoGeneratore(True, False, idCentraleTermica)

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                RaiseEvent ev_nuovoGeneratore(False, False, idCentraleTermica)

        End Select

    End Sub

#End Region

#Region "PRIMA PARTE DELLE FUNZIONI"

#Region "EVENTI INTERFACCIA"

    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged

        '? Seleziona una categoria del decreto MITE tramite combobox, Mostra la spesa prevista.
        On Error Resume Next

        ' The field is reset first, so a cleared selection shows zero and the generic tooltip.
        Me.txtMite.Text = "0.00 €"
        ToolTip1.SetToolTip(Me.cmbMite, My.Resources.Seleziona_la_categoria_MiTE)
        If Me.cmbMite.SelectedIndex < 0 Then
            Exit Sub
        End If

        'Mostra la spesa se la categoria e` stata selezionata
        Dim cat As Archivi.BonusFiscali.clCategoriaMiTE = TERMOLOG.Archivi.ClGlobal.prog.CategorieDecretoMiTE.Find(Me.CategoriaMiTESelezionata)
        If Not cat Is Nothing Then
            Me.txtMite.Text = cat.SpesaToString
            ToolTip1.SetToolTip(Me.cmbMite, cat.Nome)
        End If

    End Sub

    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoMite.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoIVA.ValueChanged

        '? Calcola il costo netto
        On Error Resume Next

        ' Cooling plants leave the non-MiTE cost out of the total. Example: MiTE 1000, non-MiTE
        ' 300, VAT 200 gives 1,200.00 for cooling and 1,500.00 otherwise. CSng keeps about seven
        ' significant digits before the N2 formatting, which uses the current culture.
        If Me.ServizioCentrale = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
            Me.txtCostoTotale.Text = CDec(Me.txtCostoMite.Value + Me.txtCostoIVA.Value).ToString("N2")
        Else
            Me.txtCostoTotale.Text = CDec(Me.txtCostoMite.Value + Me.txtCostoNonMite.Value + Me.txtCostoIVA.Value).ToString("N2")
        End If

    End Sub

    Private Sub butAccumuloNuovo_Click(sender As Object, e As EventArgs) Handles butAccumuloNuovo.Click

        '? Nuovo Accumolo
        '? pannello di dialogo l_accumulo - Nome (generico) - Cancella se il dialogo
        '? viene annullato.
        On Error Resume Next

        ' A numeric Tag marks a generator node, and its value is the generator's database id.
        ' Storage nodes carry a non-numeric Tag.
        If Not IsNumeric(Me.AdvTree1.SelectedNode.Tag) Then
            '? Non e` un generatore
            Exit Sub
        End If

        ' A Tag of 0 is the plant node when it has no generators, so there is nothing to attach a
        ' storage to.
        If Me.AdvTree1.SelectedNode.Tag = 0 Then
            '? Numero generatori = 0
            Exit Sub
        End If

        Me.NuovoAccumulo(CInt(Me.AdvTree1.SelectedNode.Tag))

    End Sub

    Private Sub butAccumuloElimina_Click(sender As Object, e As EventArgs) Handles butAccumuloElimina.Click
        '? Elimina Accumulo
        On Error Resume Next

        '? Se e` un generatore esce
        If IsNumeric(Me.AdvTree1.SelectedNode.Tag) Then
            Exit Sub
        End If

        '? Conferma ?
        If MsgBox(My.Resources.Elimino_l_accumulo_selezionato, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        ' The value -1 means no storage in pEdificio.Accumuli has the selected node's GUID.
        Dim idAccumulo As Integer = -1
        For f = 0 To pEdificio.Accumuli.Count - 1
            If pEdificio.Accumuli(f).GUID = Me.AdvTree1.SelectedNode.Name Then
                idAccumulo = f
                Exit For
            End If
        Next

        If idAccumulo <> -1 Then

            '? tolgo informazione sul generatore
            Dim GeneratoreDB As clGeneratore_DB = Archivi.clCollezioneGeneratore_DB.RetrieveFromDB(CInt(Me.AdvTree1.SelectedNode.Parent.Tag), pFolderTemp, Nothing)
            ' Clear the storage flag and GUID on the generator XML before removing the storage
            ' from the building and from the tree. The node must still be selected here, because
            ' Parent.Tag supplies the generator id.
            With GeneratoreDB.GetGeneratoreXML(pProgettoCorrente)
                .boolHoAccumulo_2013 = False
                .GUID_ACCUMULO_2013 = String.Empty
                .SalvaXML(GeneratoreDB.GUID_XML)
            End With
            pEdificio.Accumuli.RemoveAt(idAccumulo)
            Me.AdvTree1.SelectedNode.Remove()

            pModificato = True

        End If

    End Sub

    Private Sub butAccumuloModifica_Click(sender As Object, e As EventArgs) Handles butAccumuloModifica.Click

        '? Modifica accumulo
        On Error Resume Next

        If IsNumeric(Me.AdvTree1.SelectedNode.Tag) Then '? e` un generatore
            Exit Sub
        End If

        Dim idAccumulo As Integer = -1
        For f = 0 To pEdificio.Accumuli.Count - 1
            If pEdificio.Accumuli(f).GUID = Me.AdvTree1.SelectedNode.Name Then
                idAccumulo = f
                Exit For
            End If
        Next

        If idAccumulo = -1 Then   '? non esiste un accumulo
            Exit Sub
        End If

        Using frmConfronta_Accumulo As New frmConfronta_Accumulo

            ' The dialog receives the list index, not the GUID, so the index must stay valid while
            ' the dialog is open.
            frmConfronta_Accumulo.idAccumulo = idAccumulo

            If frmConfronta_Accumulo.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The node text is refreshed only on OK, because the dialog may have renamed the
                ' storage.
                Me.AdvTree1.SelectedNode.Text = pEdificio.Accumuli(idAccumulo).Nome
                pModificato = True

            End If

        End Using

    End Sub

    Private Sub butNuovo_Click(sender As Object, e As EventArgs) Handles butNuovo.Click

        '? Aggiunto un nuovo nodo generatore
        On Error Resume Next

        ' Cooling plants pass True as the first argument, and every other service passes False.
        Select Case pCentrale.Servizio

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Me.Nuovo(True, 0, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, False)

            Case Else
                Me.Nuovo(False, 0, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, False)

        End Select

    End Sub

    Private Sub butElimina_Click(sender As Object, e As EventArgs) Handles butElimina.Click

        On Error Resume Next
        Call Me.Elimina()

    End Sub

    Private Sub butModifica_Click(sender As Object, e As EventArgs) Handles butModifica.Click

        On Error Resume Next

        ' A Tag of 0 is the plant with no generators. Any other numeric Tag identifies a
        ' generator.
        If Me.AdvTree1.SelectedNode.Tag = 0 Then
            Exit Sub '? la centrale non ha generatori
        End If

        '? Se il generatore puo` essere modificato allora apre la finestra del generatore
        '? in caso contrario mette il flag di modificato in modo che allo'uscita
        '? venga aggiornato il database
        Me.Nodo_ModificaGeneratoreEsistente(AdvTree1.SelectedNode)
        Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
        ' The flag is set even when the dialog is cancelled, so the database is updated on exit.
        pModificato = True

    End Sub

    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        Me.Duplica()
        pModificato = True
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Me.SpostaGIU()
    End Sub

    Private Sub cmbPrioritàCT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPrioritàCT.SelectedIndexChanged

        '? Aggiorna tipologia di generazione per tutti.
        On Error Resume Next

        If Not Me.ControlloCategorieVietate(E_CONTROLLO_CATEGORIE_VIETATE.CAMBIAMENTO_PRIORITA, False) Then

            'La condizione si verifica quando si carica il controllo
            pStoCaricando = True
            ' Only one check applies, so an index of 1 is set back to 0, and an index of 0 is set
            ' back to 1. Raising pStoCaricando makes the re-entrant
            ' SelectedIndexChanged, whenever its check passes, exit before recomputing or saving.
            If Me.cmbPrioritàCT.SelectedIndex = 0 Then
                Me.cmbPrioritàCT.SelectedIndex = 1
            ElseIf Me.cmbPrioritàCT.SelectedIndex = 1 Then
                Me.cmbPrioritàCT.SelectedIndex = 0
            End If
            pStoCaricando = False

        Else

            ' While loading, nothing is recomputed or saved to the database.
            If pStoCaricando Then Exit Sub

            'E` cambiata la priorita`
            Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
            Me.RegistraDB_OpzioniGenerazione_Priorita()

        End If

    End Sub

    Private Sub cmbPriorità_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPriorità.SelectedIndexChanged

        '? Cambiamento dei flags di priorita`
        On Error Resume Next

        If Not Me.ControlloCategorieVietate(E_CONTROLLO_CATEGORIE_VIETATE.CAMBIAMENTO_PRIORITA, False) Then

            'La condizione si verifica quando si carica il controllo
            pStoCaricando = True
            ' Same sequence as the heating plant priority: 1 becomes 0, and 0 becomes 1.
            ' pStoCaricando stops the re-entrant events from recomputing or writing to the
            ' database.
            If Me.cmbPriorità.SelectedIndex = 0 Then Me.cmbPriorità.SelectedIndex = 1 Else If Me.cmbPriorità.SelectedIndex = 1 Then Me.cmbPriorità.SelectedIndex = 0

            pStoCaricando = False

        Else

            ' While loading, nothing is recomputed or saved to the database.
            If pStoCaricando Then Exit Sub

            'E` cambiata la priorita`
            Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
            Me.RegistraDB_OpzioniGenerazione_Priorita()

        End If

    End Sub

    Private Sub cmbFunzionamento_SelectedIndexChanged(sender As Object, e As EventArgs)

        '? Modifica il funzionamento del generatore
        On Error Resume Next

        pModificato = True

        Dim cmb As ComboBoxEx = sender
        ' The generator identity comes from the combo's Tag, and index 1 is passed as True.
        Me.DB_ModificaFunzionamentoGeneratore(cmb.Tag, (cmb.SelectedIndex = 1))

    End Sub

    Private Sub cmbServizio_SelectedIndexChanged(sender As Object, e As EventArgs)

        On Error Resume Next

        '? Combobox relativa al servizio impianto
        pModificato = True

        Dim cmb As DevComponents.DotNetBar.Controls.ComboBoxEx = sender
        ' The raw index is passed on, so reordering the service items changes the value passed.
        Me.XML_ModificaServizioGeneratore(cmb.Tag, cmb.SelectedIndex)

    End Sub

    Private Sub cmb2014_Servizio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb2014_Servizio.SelectionChangeCommitted

        '? 2014 ? aggiorna tabella seleziona se reso visibile
        On Error Resume Next

        ' Indices 0 to 5 follow the service order written beside each case. A system combo is
        ' auto-filled only when it has exactly one item and nothing is selected yet.
        Select Case cmb2014_Servizio.SelectedIndex
            Case 0  'Riscaldamento
                If cmb2014_SIH.Items.Count = 1 AndAlso cmb2014_SIH.SelectedIndex = -1 Then cmb2014_SIH.SelectedIndex = 0
            Case 1  'Acs
                If cmb2014_SIW.Items.Count = 1 AndAlso cmb2014_SIW.SelectedIndex = -1 Then cmb2014_SIW.SelectedIndex = 0
            Case 2  'Riscaldamento AcS
                If cmb2014_SIH.Items.Count = 1 AndAlso cmb2014_SIH.SelectedIndex = -1 Then cmb2014_SIH.SelectedIndex = 0
                If cmb2014_SIW.Items.Count = 1 AndAlso cmb2014_SIW.SelectedIndex = -1 Then cmb2014_SIW.SelectedIndex = 0
            Case 3  'Raffrescamento
                If cmb2014_SIC.Items.Count = 1 AndAlso cmb2014_SIC.SelectedIndex = -1 Then cmb2014_SIC.SelectedIndex = 0
            Case 4  'Riscaldamento Raffrescamento
                If cmb2014_SIH.Items.Count = 1 AndAlso cmb2014_SIH.SelectedIndex = -1 Then cmb2014_SIH.SelectedIndex = 0
                If cmb2014_SIC.Items.Count = 1 AndAlso cmb2014_SIC.SelectedIndex = -1 Then cmb2014_SIC.SelectedIndex = 0
            Case 5  'Riscaldamento AcS Raffrescamento
                If cmb2014_SIH.Items.Count = 1 AndAlso cmb2014_SIH.SelectedIndex = -1 Then cmb2014_SIH.SelectedIndex = 0
                If cmb2014_SIW.Items.Count = 1 AndAlso cmb2014_SIW.SelectedIndex = -1 Then cmb2014_SIW.SelectedIndex = 0
                If cmb2014_SIC.Items.Count = 1 AndAlso cmb2014_SIC.SelectedIndex = -1 Then cmb2014_SIC.SelectedIndex = 0
        End Select

    End Sub

    Private Sub cmb2014_Servizio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb2014_Servizio.SelectedIndexChanged

        '? 2014 ? Modifica stato visibilita` delle combobox relative alla selezione dei sistemi impiantistici
        On Error Resume Next

        ' Layout is suspended around the visibility changes so that the panel lays out once, at
        ' ResumeLayout.
        Me.PanelServizioSI.SuspendLayout()

        ' This switches on ServizioCentrale, not on the combo index. The ACS priority and the
        ' hydraulic connection are shown only for RISC_ACS and RISC_ACS_RAFFR. Every other case
        ' forces the ACS priority to index 1, which the comments describe as "ACS first".
        Select Case ServizioCentrale
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H

                '- Riscaldamento
                Me.cmb2014_SIH.Visible = True
                Me.LabelH.Visible = True
                Me.lblTipoH.Visible = True

                ' Only this case guards against an empty priority combo. The other cases set index
                ' 1 without a check, and On Error Resume Next absorbs any failure.
                If Me.cmb2014_PrioritaAcs.Items.Count > 0 Then Me.cmb2014_PrioritaAcs.SelectedIndex = 1
                '- La priorita` ACS e` dato acs prima
                Me.LabelW1.Visible = False
                Me.cmb2014_SIW.Visible = False

                '- Raffrescamento
                Me.LabelC.Visible = False
                Me.lblTipoC.Visible = False
                Me.cmb2014_SIC.Visible = False

                '- Priorita` ACS non visibile
                Me.lblPrioritaAcs.Visible = False
                Me.cmb2014_PrioritaAcs.Visible = False

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                Me.cmb2014_SIW.Visible = True
                Me.LabelW1.Visible = True
                Me.cmb2014_PrioritaAcs.SelectedIndex = 1

                '-    1)  Non devono essere visibili
                Me.LabelH.Visible = False
                Me.lblTipoH.Visible = False
                Me.cmb2014_SIH.Visible = False

                '-    2)  Non devono essere visibili
                Me.LabelC.Visible = False
                Me.lblTipoC.Visible = False
                Me.cmb2014_SIC.Visible = False

                '- Priorita` ACS non visibile
                Me.lblPrioritaAcs.Visible = False
                Me.cmb2014_PrioritaAcs.Visible = False

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                '- Riscaldametno
                Me.cmb2014_SIH.Visible = True
                Me.LabelH.Visible = True
                Me.lblTipoH.Visible = True

                '- ACS
                Me.cmb2014_SIW.Visible = True
                Me.LabelW1.Visible = True
                Me.lblPrioritaAcs.Visible = True
                Me.cmb2014_PrioritaAcs.Visible = True

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = True

                '- non visibile
                Me.LabelC.Visible = False
                Me.lblTipoC.Visible = False
                Me.cmb2014_SIC.Visible = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                '-    1) Raffrescamento 
                Me.cmb2014_SIC.Visible = True
                Me.LabelC.Visible = True
                Me.lblTipoC.Visible = True
                Me.cmb2014_PrioritaAcs.SelectedIndex = 1

                '-    2)  Non devono essere visibili
                Me.LabelH.Visible = False
                Me.lblTipoH.Visible = False
                Me.cmb2014_SIH.Visible = False
                Me.LabelW1.Visible = False
                Me.cmb2014_SIW.Visible = False

                '- Priorita` ACS non visibile
                Me.lblPrioritaAcs.Visible = False
                Me.cmb2014_PrioritaAcs.Visible = False

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC

                Me.cmb2014_SIH.Visible = True
                Me.LabelH.Visible = True
                Me.lblTipoH.Visible = True
                Me.cmb2014_SIC.Visible = True
                Me.LabelC.Visible = True
                Me.lblTipoC.Visible = True
                Me.cmb2014_PrioritaAcs.SelectedIndex = 1

                '- ACS non visibile
                Me.LabelW1.Visible = False
                Me.cmb2014_SIW.Visible = False

                '- Priorita` ACS non visibile
                Me.lblPrioritaAcs.Visible = False
                Me.cmb2014_PrioritaAcs.Visible = False

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW

                '- Riscaldametno
                Me.cmb2014_SIH.Visible = True
                Me.LabelH.Visible = True
                Me.lblTipoH.Visible = True

                '- Raffrescamento
                Me.cmb2014_SIC.Visible = True
                Me.LabelC.Visible = True
                Me.lblTipoC.Visible = True
                Me.cmb2014_PrioritaAcs.SelectedIndex = 1

                '- ACS
                Me.cmb2014_SIW.Visible = True
                Me.LabelW1.Visible = True
                Me.lblPrioritaAcs.Visible = True
                Me.cmb2014_PrioritaAcs.Visible = True

                '- 04/09/2017 - Tipo di collegamento idraulico
                Me.tipCollegamentoCentrale.Visible = True

        End Select

        Call CaricaComboUTA_RispettoAServizio()
        Call CaricaComboMite_RispettoAServizio()
        Call Me.MostraNascondiRipartizione()

        Me.PanelServizioSI.ResumeLayout()

        ' While loading, the generation types and priorities are not recomputed.
        If pStoCaricando = False Then
            Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
        End If

    End Sub

    Private Sub cmb2014_SIH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb2014_SIH.SelectedIndexChanged
        '?*** 2014 - Selezione di un SIH
        On Error Resume Next

        If Me.cmb2014_SIH.SelectedIndex = -1 Then Exit Sub
        ' The combo index is used directly as the index into pEdificio.SistemiImpiantistici_H, so
        ' the combo items must stay in the same order as that list.
        Me.lblTipoH.Text = "(" & DirectCast(pEdificio.SistemiImpiantistici_H(Me.cmb2014_SIH.SelectedIndex), cl_SistemaImpiantistico).Tipologia.ToString.ToLower & ")"

    End Sub

    Private Sub cmb2014_SIC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb2014_SIC.SelectedIndexChanged
        '?*** 2014 - Selezione di un SIC
        On Error Resume Next

        If Me.cmb2014_SIC.SelectedIndex = -1 Then Exit Sub
        ' The combo index is used directly as the index into pEdificio.SistemiImpiantistici_C, so
        ' the item order must match that list.
        Me.lblTipoC.Text = "(" & DirectCast(pEdificio.SistemiImpiantistici_C(Me.cmb2014_SIC.SelectedIndex), cl_SistemaImpiantistico).Tipologia.ToString.ToLower & ")"

    End Sub

    Private Sub chkUTA_CheckedChanged(sender As Object, e As EventArgs) Handles chkUTA.CheckedChanged

        On Error Resume Next

        Me.cmbUTA.Enabled = chkUTA.Checked

        If chkUTA.Checked Then
            ' Enabling the air handling unit preselects the first unit, and disabling it clears
            ' the selection.
            Me.cmbUTA.SelectedIndex = 0
        Else
            Me.cmbUTA.SelectedIndex = -1
        End If

    End Sub

    Private Sub chkRipartisciImpianto_CheckedChanged(sender As Object, e As EventArgs) Handles chkRipartisciImpianto.CheckedChanged
        '? Abilita/Disabilita la combobox per la ripartizione della potenza
        '? dell'unita` impiantistica
        On Error Resume Next

        Me.cmbRipartizionePotenze.Enabled = chkRipartisciImpianto.Checked
        Me.lblValoreRipartizionePotenze.Enabled = chkRipartisciImpianto.Checked
        Me.PanelRipartizione.Enabled = chkRipartisciImpianto.Checked

    End Sub

    Private Sub cmbRipartizionePotenze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRipartizionePotenze.SelectedIndexChanged
        '? Numeric combo per inserimento parametri per calcolo ripartizione potenze
        '? tra unita` impiantistiche
        On Error Resume Next

        'Riempi label a uui serve la numero combo di ripartizione

        Select Case cmbRipartizionePotenze.SelectedIndex
            ' Each index pairs a label with its unit: thousandths, m², m³, or percent of the
            ' total.
            Case 0
                Me.lblValoreRipartizionePotenze.Text = My.Resources.Millesimi_di_climatizzazione_d
                Me.lblUM.Text = "‰"
            Case 1
                Me.lblValoreRipartizionePotenze.Text = My.Resources.Superficie_disperdente_dell_in
                Me.lblUM.Text = "m²"
            Case 2
                Me.lblValoreRipartizionePotenze.Text = My.Resources.Volume_lordo_dell_intero_fabbr
                Me.lblUM.Text = "m³"
            Case 3
                Me.lblValoreRipartizionePotenze.Text = My.Resources.Percentuale_imposta_sul_totale
                Me.lblUM.Text = "%"
        End Select

    End Sub

    '*********************************************
    '? 2015-10-23
    '*** Dal 2013 e` inserita anche la variabile dell'accumulo e la sporduttivita` dell'accumulo

    Private Sub btnComeSF_Click(sender As Object, e As EventArgs) Handles btnComeSF.Click

        '? 1)  Riempo un dataset con tutti gli sotto-componenti dell'edificio associato a questa
        '?     centrale termica
        Dim Tabella_2013 As New clCollezioneGeneratore_DB(pFolderTemp, pGUIDCentraleTermica)
        ' This loads the generator records for this plant through RetrieveFromDB_2013. The loop
        ' below copies each of them.
        Tabella_2013.RetrieveFromDB_2013(pProgettoCorrente, Nothing)

        '? 2)  Scrivo nel dataset i sotto-componenti generatore associandoli con la
        '?     centrale termica assieme ad una nuova chiave, quella precedente viene
        '?     esclusa e lo "Stato" viene messo a questo edificio, non all'edificio originale
        '?
        For f = 0 To Tabella_2013.Count - 1 '? numero componenti -1

            '?    Copio il file XML + aggiungo all'interno del dataset
            '?    21/07/2014 lo aggiungo alla tabella del database non al dataset
            Dim g As New clGeneratore_DB(pFolderTemp)
            ' The XML file is copied under the new GUID before the record is repointed, so each
            ' copy gets its own XML file and does not share the source file.
            FileCopy(IO.Path.Combine(pFolderTemp, Tabella_2013(f).GUID_XML), IO.Path.Combine(pFolderTemp, g.GUID_XML))

            ' The same records that were read from the database are changed in place and written
            ' back, with ID 0, the plant GUID, the current Stato and the new XML key.
            Tabella_2013(f).ID = 0                              '? Non inserito 
            Tabella_2013(f).GUIDCentraleTermica = pGUIDCentraleTermica  '? GUID della nuova centrale a cui aggancio lo scaldabagno
            ' The copies get this plant's generator state, not the state of the source records.
            Tabella_2013(f).Stato = pStatoGeneratori            ' Popolo!\stato
            Tabella_2013(f).GUID_XML = g.GUID_XML               '? assegno nuova chiave
            Tabella_2013(f).writeOnDB(Nothing)

            '?   Setto il tipo di generazione della centrale e del generatore
            Me.AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()

        Next

        '?** Ricarica tabella
        Me.CaricaeMostra_GeneratoriEsistenti(0)

    End Sub

    '*********************************************

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        '? Comportamento pulsanti a seconda se il nodo selezionato e` un generatore o
        '? un accumulo
        On Error Resume Next

        ' Outside an improvement intervention the buttons keep whatever state they already have.
        If pBoolInterventoMigliorativo = False Then Exit Sub    '? selezione

        ' TipoI stays 0 when nothing is selected, which disables the generator buttons below.
        Dim TipoI As Integer

        '?    Potrebbe essere che non c'e` selezione alcuna -> SelectedNode=Nothing
        If Not Me.AdvTree1.SelectedNode Is Nothing Then
            If IsNumeric(Me.AdvTree1.SelectedNode.Tag) Then
                TipoI = CInt(Me.AdvTree1.SelectedNode.Tag)
            Else
                ' A non-numeric Tag means a storage node, so the storage buttons apply instead.
                AbilitaPulsantiAccumulo() : Exit Sub
            End If
        End If

        '?    Generatore - Comportamento classico
        Me.butModifica.Enabled = (TipoI > 0)
        Me.butElimina.Enabled = (TipoI > 0)
        Me.btnDuplica.Enabled = (TipoI > 0)

        '?     Lo spostamento ha senso solo se ci sono almeno 2 rami
        Me.btnUp.Enabled = (Me.numeroGeneratori > 1)
        Me.btnDown.Enabled = (Me.numeroGeneratori > 1)

        '?    Accumulo selezionato
        Me.butAccumuloModifica.Enabled = False
        Me.butAccumuloElimina.Enabled = False

        '?    Selezionato un Generatore allora posso aggiungere l'accumulo
        Me.butAccumuloNuovo.Enabled = (TipoI > 0 AndAlso e.Node.Nodes.Count = 0)

    End Sub

    Private Sub AbilitaPulsantiAccumulo()

        '? E` selezionato un accumulo oppure e` selezionato un generatore senza
        '? accumulo
        On Error Resume Next

        '?    Generatore non in accumulo
        Me.butModifica.Enabled = False
        Me.butElimina.Enabled = False
        Me.btnDuplica.Enabled = False

        Me.btnUp.Enabled = False
        Me.btnDown.Enabled = False

        '?    Accumulo selezionato
        Me.butAccumuloModifica.Enabled = True
        Me.butAccumuloElimina.Enabled = True

        '?    Selezionato un Generatore allora posso aggiungere l'accumulo
        Me.butAccumuloNuovo.Enabled = False

    End Sub


#End Region

#End Region

End Class
