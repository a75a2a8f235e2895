' Handles the comparison control's events for choosing a structure type and generating improved
' replacement structures for an intervention. Choosing a type in cmbTipo decides which action
' buttons are enabled, refills the before/after combos and makes sure each has a selection. The
' shading and closure window lists re-run Strutture_SimulaIntervento whenever their selection
' changes. The limit and Ecobonus buttons build a new Precalcolata or Finestra from the chosen
' cmbPrima entry, write it to the current report database, reload the combos on the new name and
' refresh project data. PanelSimulazione.Tag works as a shared busy flag: while it holds "A",
' guarded handlers return early. Most handlers use On Error Resume Next, so a failing statement is
' skipped rather than ending the handler.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Normalises decimal input across the control: a typed period (code 46) or comma (code 44) is
    ''' replaced by the separator from Programma.Sep_Dec, so either key works. The free-text
    ''' replacement description is left alone so punctuation can be typed there. Example: with
    ''' Sep_Dec returning ",", pressing "." delivers ",".
    ''' </summary>
    Private Sub me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next

        If txtDescrizioneSostituzione.Focused Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then
                e.KeyChar = CChar(Programma.Sep_Dec())
            End If
        End If
    End Sub

    ''' <summary>
    ''' The area variation field and its two labels appear only when the box is checked and
    ''' haDispTabellari is True; either being False hides all three.
    ''' </summary>
    Private Sub chkCappottoInterno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCappottoInterno.CheckedChanged
        On Error Resume Next

        txtVarAreaLocali.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari
        Label126.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari
        Label128.Visible = chkCappottoInterno.Checked AndAlso haDispTabellari
    End Sub

    ''' <summary>
    ''' Same rule as the inner insulation handler, applied to the dispersing-area variation field
    ''' and its labels.
    ''' </summary>
    Private Sub chkCalcolaArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcolaArea.CheckedChanged
        On Error Resume Next

        txtVarAreaDisperdente.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari
        Label127.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari
        Label129.Visible = chkCalcolaArea.Checked AndAlso haDispTabellari
    End Sub

    ''' <summary>
    ''' The three Select blocks act as a table. Serramento enables quick creation, duplication and
    ''' the window-limit buttons, but disables the transmittance, limit and insulation buttons.
    ''' Opaque types get the reverse, and Porta also allows quick creation. Any other type disables
    ''' both groups.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        checkaTipo(Strutture_SimulaCmbTipo)

        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Serramento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto
                btnCreazioneRapida.Enabled = True
                btnDuplica.Enabled = True
            Case Else
                btnCreazioneRapida.Enabled = False
                btnDuplica.Enabled = False
        End Select
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto
                btnTrasmittanzaUtente.Enabled = True
                btnLimiteNormativa.Enabled = True
                btnCappotto.Enabled = True
                btnCappotto5.Enabled = True
                btnCappotto10.Enabled = True
                btnCappotto15.Enabled = True
            Case Else
                btnTrasmittanzaUtente.Enabled = False
                btnLimiteNormativa.Enabled = False
                btnCappotto.Enabled = False
                btnCappotto5.Enabled = False
                btnCappotto10.Enabled = False
                btnCappotto15.Enabled = False
        End Select
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Serramento
                btnFinestraNormativa.Enabled = True
                chkTutteFinestre.Enabled = True
                SymbolBox1.Visible = True
            Case Else
                btnFinestraNormativa.Enabled = False
                chkTutteFinestre.Enabled = False
        End Select

        ' When nascondiColoreSerramento is set, the colour selector is hidden for windows only and
        ' shown for every other type; when it is not set, visibility is left as it was.
        If nascondiColoreSerramento Then
            If (Strutture_SimulaCmbTipo() = E_CMBTIPO.Serramento) Then
                cmbColore.Visible = False
                chkColore.Visible = False
            Else
                cmbColore.Visible = True
                chkColore.Visible = True
            End If
        End If

        ' These buttons copy states decided above, so they must stay after the Select blocks.
        ' Example: for Serramento, btnLimiteNormativa is False, so btnContoTermico and
        ' btnDecretoEcobonus are disabled, while the three window buttons are enabled.
        btnContoTermico.Enabled = btnLimiteNormativa.Enabled
        btnDecretoEcobonus.Enabled = btnLimiteNormativa.Enabled
        btnFinestraContoTermico.Enabled = btnFinestraNormativa.Enabled
        btnFinestraEcobonus.Enabled = btnFinestraNormativa.Enabled
        btnFinestraUtente.Enabled = btnFinestraNormativa.Enabled

        ' The reinforcement link and panel are offered only in intervention scenarios of a project
        ' not limited to certification. The link's Tag records which design kind, "Rinforzi" or
        ' "Solai", a click refers to.
        If pProgettoCorrente.SoloCERTIFICAZIONE = False AndAlso TipoREN = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.Interventi Then
            Select Case Strutture_SimulaCmbTipo()
                Case E_CMBTIPO.Parete
                    LinkLabelTravilog.Text = My.Resources.Progetta_il_tirante_per_il_rinforzo_strutturale
                    LinkLabelTravilog.Visible = True
                    LinkLabelTravilog.Tag = "Rinforzi"
                    PanelRinforzi.Visible = True
                Case E_CMBTIPO.Copertura, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto
                    LinkLabelTravilog.Text = My.Resources.Progetta_il_rinforzo_del_solaio
                    LinkLabelTravilog.Visible = True
                    LinkLabelTravilog.Tag = "Solai"
                    PanelRinforzi.Visible = True
                Case Else
                    LinkLabelTravilog.Visible = False
                    LinkLabelTravilog.Tag = ""
                    PanelRinforzi.Visible = False
            End Select
        Else
            PanelRinforzi.Visible = False
        End If

        SymbolBox1.Visible = False

        ' Handlers that run while the combos are being refilled see Tag "A"; this one returns at
        ' once in that state instead of repopulating again.
        If PanelSimulazione.Tag = "A" Then Exit Sub
        PanelSimulazione.Tag = "A"

        Strutture_Mostra_StruttureNeiCombo()

        ' If repopulating left a combo without a selection, its first entry is chosen, so the
        ' comparison has a before and an after structure whenever the lists are not empty.
        If cmbPrima.SelectedIndex = -1 AndAlso cmbPrima.Items.Count > 0 Then cmbPrima.SelectedIndex = 0
        If cmbDopo.SelectedIndex = -1 AndAlso cmbDopo.Items.Count > 0 Then cmbDopo.SelectedIndex = 0

        ' The flag is lowered before cmbPrima_itemSelected, so the final update runs as a normal
        ' selection.
        PanelSimulazione.Tag = ""
        cmbPrima_itemSelected()
        Modificato = True

    End Sub


    ''' <summary>
    ''' Re-runs the simulation, then toggles the per-window list and its links under the busy flag.
    ''' With "all" checked, the individual list is hidden because there is nothing to pick.
    ''' </summary>
    Private Sub chkSchermatureTutte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSchermatureTutte.CheckedChanged
        On Error Resume Next

        Strutture_SimulaIntervento()
        PanelSimulazione.Tag = "A"
        ListViewSerramentiSchermature.Visible = Not (chkSchermatureTutte.Checked)
        LinkSelezionaSchermature.Visible = Not (chkSchermatureTutte.Checked)
        LinkDeselezionaSchermature.Visible = Not (chkSchermatureTutte.Checked)
        PanelSimulazione.Tag = ""
        Modificato = True


    End Sub

    ''' <summary>
    ''' Shared by both links: the sender decides whether every row is checked or unchecked.
    ''' </summary>
    Private Sub LinkSelezionaSchermature_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSelezionaSchermature.LinkClicked, LinkDeselezionaSchermature.LinkClicked
        On Error Resume Next

        SelezionaFineste(ListViewSerramentiSchermature, sender Is LinkSelezionaSchermature)
        Modificato = True

    End Sub

    ''' <summary>
    ''' Individual checks matter only when the "all" option is off; with it on, the list is hidden.
    ''' </summary>
    Private Sub ListViewSerramentiSchermature_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewSerramentiSchermature.ItemChecked
        On Error Resume Next

        If chkSchermatureTutte.Checked = False Then
            Strutture_SimulaIntervento()
            Modificato = True
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the shading handler, applied to the closure list.
    ''' </summary>
    Private Sub chkChiusureTutte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChiusureTutte.CheckedChanged
        On Error Resume Next

        Strutture_SimulaIntervento()
        PanelSimulazione.Tag = "A"
        ListViewSerramentiChiusure.Visible = Not (chkChiusureTutte.Checked)
        LinkSelezionaChiusure.Visible = Not (chkChiusureTutte.Checked)
        LinkDeselezionaChiusure.Visible = Not (chkChiusureTutte.Checked)
        PanelSimulazione.Tag = ""
        Modificato = True

    End Sub

    Private Sub LinkSelezionaChiusure_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSelezionaChiusure.LinkClicked, LinkDeselezionaChiusure.LinkClicked
        On Error Resume Next

        SelezionaFineste(ListViewSerramentiChiusure, sender Is LinkSelezionaChiusure)
        Modificato = True

    End Sub

    Private Sub ListViewSerramentiChiusure_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewSerramentiChiusure.ItemChecked
        On Error Resume Next

        If chkChiusureTutte.Checked = False Then
            Strutture_SimulaIntervento()
            Modificato = True
        End If
    End Sub

    ''' <summary>
    ''' Sets every row of lista to the given check state under the busy flag, then runs
    ''' Strutture_SimulaIntervento once after the loop.
    ''' </summary>
    Private Sub SelezionaFineste(ByRef lista As ListView, ByVal seleziona As Boolean)
        On Error Resume Next
        PanelSimulazione.Tag = "A"
        For Each itm As ListViewItem In lista.Items
            itm.Checked = seleziona
        Next
        PanelSimulazione.Tag = ""
        Strutture_SimulaIntervento()
    End Sub

    ''' <summary>
    ''' Creates a replacement whose transmittance equals the regulatory limit for the selected
    ''' cmbPrima entry. The loop index reads the parallel lists (ListaDisperdeVerso, ListaCPrima,
    ''' ListaSpessorePrima, ListaArea, ListaLPrima, ListaHPrima, ListaIdPrima), so these must stay
    ''' in the same order as cmbPrima.Items.
    ''' </summary>
    Private Sub btnLimiteNormativa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLimiteNormativa.Click
        On Error Resume Next

        ' The before/after description and id lists are rebuilt so they hold only the pair
        ' produced by this click.
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()
        Dim lista_Old As New clCollezionePrecalcolate
        For indice As Integer = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(indice) Is cmbPrima.SelectedItem Then

                Dim oppa As New Precalcolata(pProgettoCorrente, pFolderTemp)
                oppa.NomeDB = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
                oppa.Anno_Struttura = pProgettoCorrente.annoDataDIA
                oppa.DisperdeVerso = ListaDisperdeVerso.Item(indice)
                Select Case Strutture_SimulaCmbTipo()
                    Case E_CMBTIPO.Parete
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    Case E_CMBTIPO.Copertura
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                    Case E_CMBTIPO.Porta
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                    Case E_CMBTIPO.Pavimento
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    Case E_CMBTIPO.Cassonetto
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                    Case E_CMBTIPO.Soffitto
                        oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Soffitto

                End Select
                oppa.Capacita = CDbl(ListaCPrima.Item(indice))
                oppa.Colore = ListaColorePrima.Item(indice)
                ' U comes from Ulimite, Yie is set to half of it, and U appears in the name.
                ' Example: an entry "Parete nord" with Ulimite 0.28 gives Yie 0.14 and the name
                ' "Parete nord (U=0.28)".
                oppa.U = oppa.Ulimite
                oppa.Yie = oppa.U / 2
                oppa.Nome = String.Format("{0} (U={1})", cmbPrima.Items(indice).Text, oppa.U.ToString("0.00"))
                oppa.Spessore = CDbl(ListaSpessorePrima.Item(indice))
                oppa.AreaImposta = CDbl(ListaArea.Item(indice))
                oppa.L = ListaLPrima.Item(indice)
                oppa.H = ListaHPrima.Item(indice)
                oppa.Percorso = Programma.Get_PercorsoStruttureConfronta
                oppa.Visibile = True
                oppa.Insufflaggio = 1
                oppa.Normalizza(Abilitazione.CodiceClienteStrong())


                ListaDescPrima.Add(cmbPrima.Items(indice).Text)
                ListaDescDopo.Add(oppa.Nome)
                ListaIdPrima2.Add(ListaIdPrima.Item(indice))
                ListaIdDopo2.Add(oppa.Id)
                lista_Old.Add(oppa)
            End If
        Next

        ' The new structures are written in one batch. The combos are then reloaded on the first
        ' one's name, and zone data is refreshed so the comparison sees it.
        lista_Old.WriteOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp))

        Strutture_RicaricaCombo(lista_Old.Item(0).Nome)
        clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
        Modificato = True
    End Sub

    ''' <summary>
    ''' Like the regulatory-limit button, but U comes from ULimiteStruttura, computed for the
    ''' category that matches the selected type. It reads only cmbPrima.SelectedIndex, writes the
    ''' single structure directly and leaves the before/after description and id lists untouched.
    ''' </summary>
    Private Sub btnDecretoEcobonus_Click(sender As Object, e As EventArgs) Handles btnDecretoEcobonus.Click
        On Error Resume Next
        Dim oppa As New Precalcolata(pProgettoCorrente, pFolderTemp)
        oppa.NomeDB = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        oppa.Anno_Struttura = pProgettoCorrente.annoDataDIA
        oppa.DisperdeVerso = ListaDisperdeVerso.Item(cmbPrima.SelectedIndex)

        Dim str As New TERMOLOG.Archivi.ULimiteStruttura(ClGlobal.folderTemp)
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Parete
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
            Case E_CMBTIPO.Copertura
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
            Case E_CMBTIPO.Porta
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
            Case E_CMBTIPO.Pavimento
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            Case E_CMBTIPO.Cassonetto
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
            Case E_CMBTIPO.Soffitto
                oppa.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
        End Select
        Dim D As Date = ClGlobal.prog.DataDIA
        ' For a certification-only project without SuperBonus, limits are evaluated at a fixed
        ' reference date instead of the project's DataDIA.
        If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then D = New Date(2021, 1, 1)
        str.E_UnaStruttura_Relazione(ClGlobal.prog, D, "Detrazioni superbonus")
        oppa.U = str.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        oppa.Capacita = CDbl(ListaCPrima.Item(cmbPrima.SelectedIndex))
        oppa.Yie = oppa.U / 2
        oppa.Nome = cmbPrima.SelectedItem.Text & " (U=" & oppa.U.ToString("0.00") & ")"
        oppa.Spessore = CDbl(ListaSpessorePrima.Item(cmbPrima.SelectedIndex))
        oppa.AreaImposta = CDbl(ListaArea.Item(cmbPrima.SelectedIndex))
        oppa.L = CDbl(ListaLPrima.Item(cmbPrima.SelectedIndex))
        oppa.H = CDbl(ListaHPrima.Item(cmbPrima.SelectedIndex))
        oppa.Percorso = Programma.Get_PercorsoStruttureConfronta
        oppa.Visibile = True
        oppa.Insufflaggio = 1
        oppa.Normalizza(Abilitazione.CodiceClienteStrong())
        oppa.writeOnDB(oppa.NomeDB, False, False, Nothing)

        Strutture_RicaricaCombo(oppa.Nome)
        clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
        Modificato = True
    End Sub

    ''' <summary>
    ''' Serves both window buttons: the sender sets chkTutteFinestre, which decides whether only the
    ''' selected window or every cmbPrima window is improved. The limit udetr is computed once for
    ''' the Finestra category, using the same date rule as the Ecobonus button, and is applied to
    ''' each window.
    ''' </summary>
    Private Sub btnFinestraEcobonus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinestraEcobonusSel.Click, btnFinestraEcobonusTutte.Click
        On Error Resume Next

        chkTutteFinestre.Checked = sender Is btnFinestraEcobonusTutte

        Dim finestraSostituto As String = String.Empty

        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim str As New TERMOLOG.Archivi.ULimiteStruttura(ClGlobal.folderTemp)
        str.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Finestra
        Dim D As Date = ClGlobal.prog.DataDIA
        If ClGlobal.prog.SoloCERTIFICAZIONE AndAlso Not ClGlobal.prog.SuperBonus Then D = New Date(2021, 1, 1)
        str.E_UnaStruttura_Relazione(ClGlobal.prog, D, "Detrazioni superbonus")

        Dim udetr As Double = str.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
        Dim PercorsoConrfontaFinestre As String = Programma.Get_PercorsoStruttureConfronta()

        For indice = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(indice) Is cmbPrima.SelectedItem OrElse chkTutteFinestre.Checked Then
                Dim esempioFinestra As New Termolog.Archivi.Elementi.Finestra(Programma.Nome_dbRelazioneCorrente(pFolderTemp), pProgettoCorrente, pFolderTemp)
                esempioFinestra.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(pFolderTemp), ListaIdPrima.Item(indice), Nothing)

                ' Windows whose Percorso already starts with the comparison path were created by
                ' this control's improvement buttons. Skipping them keeps replacements from being
                ' improved and copied again.
                If esempioFinestra.Percorso.StartsWith(PercorsoConrfontaFinestre) Then Continue For

                ' Each source window is loaded by id, turned into an improved copy and written.
                ' The id read after writeOnDB goes into ListaIdDopo2, paired with the source id.
                MiglioraFinestra(esempioFinestra, udetr, cmbPrima.Items(indice).Text, ListaDisperdeVerso(indice))

                esempioFinestra.writeOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp), False, False, False, Nothing)
                finestraSostituto = esempioFinestra.Nome
                ListaDescPrima.Add(cmbPrima.Items(indice).Text)
                ListaDescDopo.Add(esempioFinestra.Nome)
                ListaIdPrima2.Add(ListaIdPrima.Item(indice))
                ListaIdDopo2.Add(esempioFinestra.Id)
                esempioFinestra = Nothing
            End If
        Next

        ' finestraSostituto holds the name of the last window written, so the combos land on it;
        ' if every window was skipped, it stays empty.
        Strutture_RicaricaCombo(finestraSostituto)
        clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
    End Sub
    ''' <summary>
    ''' Turns a loaded window into an improved copy. Id reset to 0 and a fresh GUID give it its own
    ''' identity. Uw is set to the target, and final values are flagged as user-given rather than
    ''' derived from glass and frame. The glazing is replaced on the first pane and, for double
    ''' windows, on the second as well. With DR above zero, Calcola_DR, Calcola_UprimoW and
    ''' Calcola_Trasmittanza_Uw_corretta run in that order; otherwise U equals Uw.
    ''' </summary>
    Private Sub MiglioraFinestra(ByRef fine As Archivi.Elementi.Finestra, ByVal uw As Single, ByVal nome As String, ByVal DisperdeVerso As String)
        On Error Resume Next
        fine.Id = 0
        fine.GUID = System.Guid.NewGuid.ToString
        fine.Anno_Struttura = pProgettoCorrente.annoDataDIA
        fine.DisperdeVerso = DisperdeVerso
        fine.Uw = uw
        fine.IndicatiDallUtenteValoriFinali = True
        fine.IndicatiDallUtenteVetroTelaio = False
        MiglioraVetro(fine, True)
        If fine.Doppio Then MiglioraVetro(fine, False)
        If fine.DR > 0 Then
            fine.Calcola_DR()
            fine.Calcola_UprimoW()
            fine.Calcola_Trasmittanza_Uw_corretta()
        Else
            fine.U = fine.Uw
        End If

        ' Example: a source named "Finestra sud" with Uw 1.3 becomes "Finestra sud (U=1.30)".
        fine.Nome = nome & " (U=" & fine.Uw.ToString("0.00") & ")"
        fine.Percorso = Programma.Get_PercorsoStruttureConfronta
        fine.Visibile = True
    End Sub

    ''' <summary>
    ''' Sets one pane (primo True for the first, False for the second) to the glass named in
    ''' nomevetro. The glass record is looked up by description. If Id is still 0 after the lookup,
    ''' the record is first created in the current report database, so the name assigned below
    ''' refers to an existing entry.
    ''' </summary>
    Private Sub MiglioraVetro(ByRef fine As Archivi.Elementi.Finestra, ByVal primo As Boolean)
        On Error Resume Next
        Dim nomevetro As String = "vetro triplo (4-12-4-12-4) aria BE"

        If primo Then

            Dim vetro As New Termolog.Archivi.Elementi.Opaca(pProgettoCorrente, pFolderTemp)
            vetro.fast = False
            vetro.RetrieveFromDescrizione(Programma.Nome_dbRelazioneCorrente(pFolderTemp), nomevetro, False, Nothing)
            If vetro.Id = 0 Then
                Termolog.Archivi.Elementi.Opaca.CreaVetro(Programma.Nome_dbRelazioneCorrente(pFolderTemp), nomevetro, 3, 4, Archivi.Elementi.Opaca.E_GAS.Aria, 12, True)
            End If
            fine.primoVetro.NomeOpaca_Vetro = nomevetro
            fine.primoVetro.indexProprieta = 1
            fine.primoCoeffTrasmSolare.indexTipoVetro = Termolog.Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
            ' Ug is recomputed before Calcola_Psi_g and Calcola_g_gl_n, which then run for the
            ' same pane.
            fine.Calcola_Ug(True)


        Else
            fine.secondoVetro.NomeOpaca_Vetro = nomevetro
            fine.secondoVetro.indexProprieta = 1
            fine.secondoCoeffTrasmSolare.indexTipoVetro = Termolog.Archivi.Elementi.Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
            fine.Calcola_Ug(False)
        End If
        fine.Calcola_Psi_g(primo)
        fine.Calcola_g_gl_n(primo)

    End Sub

    ''' <summary>
    ''' Ignored while the busy flag is raised. Otherwise Registra is called first, then the cost
    ''' quantity takes the new count and the cost control reloads.
    ''' </summary>
    Private Sub ctrIntervento_Colonnine1_NrColonnineChanged(ByVal nrColonnine As Integer) Handles ctrIntervento_Colonnine1.NrColonnineChanged
        On Error Resume Next
        If PanelSimulazione.Tag = "A" Then Exit Sub
        CtrConfronta_Costi1.Registra()
        CtrConfronta_Costi1.CostoIntervento.Quantita = nrColonnine
        CtrConfronta_Costi1.New_Load()
    End Sub

    ''' <summary>
    ''' Forwards the film control's request to recompute the comparison.
    ''' </summary>
    Private Sub ctrIntervento_PellicoleSolari1_SimulaIntervento(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrIntervento_PellicoleSolari1.SimulaIntervento
        Strutture_SimulaIntervento()
    End Sub

    ''' <summary>
    ''' The count from the photovoltaic control becomes the cost's number of elements, then the cost
    ''' control reloads.
    ''' </summary>
    Private Sub ctrIntervento_SolFoto1_cambiatoBatteria(ByVal numero As Integer) Handles ctrIntervento_SolFoto1.cambiatoBatteria
        On Error Resume Next
        CtrConfronta_Costi1.CostoIntervento.NrElementi = numero
        CtrConfronta_Costi1.New_Load()
    End Sub

    ''' <summary>
    ''' Passes a non-empty list on through CreanImpiantiFotovoltaici together with the photovoltaic
    ''' control's solar file name; a null or empty list raises nothing.
    ''' </summary>
    Private Sub ctrIntervento_SolFoto1_CreaImpiantoCompleto(ListaImpiantiDaCompletare As List(Of Archivi.cl_SolareFotovoltaico)) Handles ctrIntervento_SolFoto1.CreaImpiantoCompleto
        If ListaImpiantiDaCompletare Is Nothing OrElse ListaImpiantiDaCompletare.Count <= 0 Then Exit Sub
        RaiseEvent CreanImpiantiFotovoltaici(ListaImpiantiDaCompletare, ctrIntervento_SolFoto1.getNameFileSolare)
    End Sub

End Class
