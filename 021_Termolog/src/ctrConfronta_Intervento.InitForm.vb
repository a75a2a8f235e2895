' Drives the panel that compares a structure before and after an energy-saving intervention. Two
' button handlers copy each chosen "before" window into a new record with a target transmittance,
' save it under the comparison path, and pair the before and after descriptions and ids in four
' lists. The extension, exposure, selection and option controls each re-run SimulaIntervento after
' updating what is visible. InitForm and initTiles lay out the expandable panels, the compass
' checkboxes and the type tiles. New_Load starts background creation of the two preview controls,
' fills the type combo from TipoREN and skipREN, and calls Mostra with PanelCosto.Tag set to "A",
' clearing it before the final simulation.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.RibbonControl
Imports Bralerex.XCAD2D.D2D.Entities

Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both the "all" and "selected" buttons land here: the sender sets chkTutteFinestre, and the
    ''' loop reads that flag to take every node of cmbPrima or only the selected one. Uw is asked
    ''' for once, on the first node that reaches the prompt, and is reused for every later window.
    ''' Cancelling the dialog leaves uW at 0 and ends the loop.
    ''' </summary>
    Private Sub btnFinestraUtente_Click(sender As Object, e As EventArgs) Handles btnFinestraUtenteTutte.Click, btnFinestraUtenteSel.Click
        On Error Resume Next

        chkTutteFinestre.Checked = (sender Is btnFinestraUtenteTutte)

        ' The four lists are rebuilt on every click and kept index-aligned: entry i pairs an
        ' original description and id with the new copy's name and id.
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim nomeNuovaStruttura As String = String.Empty

        Dim uW As Double

        Dim strPath As String = Programma.Get_PercorsoStruttureConfronta

        Dim selectNode = cmbPrima.SelectedNode
        Dim index As Integer
        ' The node index also indexes ListaStruttureCombo, so the combo nodes and that list must
        ' stay in the same order.
        For index = 0 To cmbPrima.Nodes.Count - 1

            If Not cmbPrima.Nodes(index) Is selectNode AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If

            Dim str As New Archivi.Elementi.Finestra(Archivi.ClGlobal.File_DB, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            str.RetrieveFromId(Archivi.ClGlobal.File_DB, ListaStruttureCombo(index).ID, Nothing)
            ' Windows already stored under the comparison path are skipped, so a copy made by an
            ' earlier click is not copied again.
            If str.Percorso.StartsWith(strPath) Then
                Continue For
            End If

            ' The loaded window is detached from its source: Id is cleared and a fresh GUID is
            ' set, and the Id read back after writeOnDB becomes the copy's entry in ListaIdDopo2.
            str.Id = Nothing
            str.GUID = System.Guid.NewGuid().ToString
            str.Anno_Struttura = Archivi.ClGlobal.prog.annoDataDIA
            str.DisperdeVerso = StrutturaPrima.DisperdeVerso
            ' uW stays 0 until a value is entered, so typing 0 brings the prompt back on the next
            ' node. The dialog is pre-filled with the window limit that ULimite_ContoTermico gives
            ' for the project's climate zone.
            If uW = 0 Then
                Using frm As New frmConfronta_Uutente
                    frm.TextBox1.Text = clVerificheIncentivi.ULimite_ContoTermico(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento, Archivi.Elementi.Comune.DaIndexAZona(Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE).ToUpper)
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The typed text becomes a Double through implicit conversion.
                        uW = frm.TextBox1.Text
                    Else
                        Exit For
                    End If
                End Using
            End If
            str.Uw = uW
            str.IndicatiDallUtenteValoriFinali = True ' non calcolo il Uw, mi segno il valore richiesto

            ' With DR above zero, U comes from the three Calcola steps in this order. Otherwise U
            ' is simply Uw, so Uw 1.3 names the copy "<node text> (U=1.30)", using the current
            ' culture's decimal separator.
            If str.DR > 0 Then
                str.Calcola_DR()
                str.Calcola_UprimoW()
                str.Calcola_Trasmittanza_Uw_corretta()
            Else
                str.U = str.Uw
            End If

            str.Nome = cmbPrima.Nodes(index).Text & " (U=" & str.U.ToString("0.00") & ")"
            str.Visibile = True

            str.Percorso = Programma.Get_PercorsoStruttureConfronta
            str.writeOnDB(Archivi.ClGlobal.File_DB, False, False, False, Nothing)

            nomeNuovaStruttura = str.Nome

            ListaDescPrima.Add(cmbPrima.Nodes(index).Text)
            ListaDescDopo.Add(str.Nome)
            ListaIdPrima2.Add(ListaStruttureCombo(index).ID)
            ListaIdDopo2.Add(str.Id)

            str = Nothing
        Next

        ' The combos and the zone data are refreshed only when a value was entered. A cancel at
        ' the prompt, or a run in which every node was skipped, leaves the form untouched.
        If uW > 0 Then
            Mostra_StruttureNeiCombo(nomeNuovaStruttura)

            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the user-value handler, except that each copy takes its own Ulimite as Uw. No
    ''' prompt appears, and the refresh runs unconditionally, even when every node was skipped and
    ''' nomeNuovaStruttura is still empty.
    ''' </summary>
    Private Sub btnFinestraNormativa_Click(sender As Object, e As EventArgs) Handles btnFinestraNormativaTutte.Click, btnFinestraNormativaSel.Click
        On Error Resume Next

        chkTutteFinestre.Checked = (sender Is btnFinestraNormativaTutte)

        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim strPath As String = Programma.Get_PercorsoStruttureConfronta


        Dim nomeNuovaStruttura As String = String.Empty

        Dim selectNode = cmbPrima.SelectedNode
        Dim index As Integer
        For index = 0 To cmbPrima.Nodes.Count - 1

            If Not cmbPrima.Nodes(index) Is selectNode AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If

            Dim str As New Archivi.Elementi.Finestra(Archivi.ClGlobal.File_DB, Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            str.RetrieveFromId(Archivi.ClGlobal.File_DB, ListaStruttureCombo(index).ID, Nothing)
            If str.Percorso.StartsWith(strPath) Then
                Continue For
            End If

            str.Id = Nothing
            str.GUID = System.Guid.NewGuid().ToString
            str.Anno_Struttura = Archivi.ClGlobal.prog.annoDataDIA
            str.DisperdeVerso = StrutturaPrima.DisperdeVerso
            ' Uw comes from each window's own Ulimite, so copies made in one click can carry
            ' different targets.
            str.Uw = str.Ulimite
            str.IndicatiDallUtenteValoriFinali = True ' non calcolo il Uw, mi segno il valore richiesto

            If str.DR > 0 Then
                str.Calcola_DR()
                str.Calcola_UprimoW()
                str.Calcola_Trasmittanza_Uw_corretta()
            Else
                str.U = str.Uw
            End If

            str.Nome = cmbPrima.Nodes(index).Text & " (U=" & str.U.ToString("0.00") & ")"

            str.Percorso = Programma.Get_PercorsoStruttureConfronta
            str.Visibile = True

            str.writeOnDB(Archivi.ClGlobal.File_DB, False, False, False, Nothing)

            nomeNuovaStruttura = str.Nome

            ListaDescPrima.Add(cmbPrima.Nodes(index).Text)
            ListaDescDopo.Add(str.Nome)
            ListaIdPrima2.Add(ListaStruttureCombo(index).ID)
            ListaIdDopo2.Add(str.Id)

            str = Nothing
        Next

        Mostra_StruttureNeiCombo(nomeNuovaStruttura)

        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

    End Sub

    Private Sub listaEstensione_MouseUp(sender As Object, e As MouseEventArgs) Handles listaEstensione.MouseUp
        SimulaIntervento()
    End Sub

    ''' <summary>
    ''' Any of the eight compass checkboxes re-runs the simulation, so the chosen exposures take
    ''' effect immediately.
    ''' </summary>
    Private Sub chkEsposizione_CheckedChanged(sender As Object, e As EventArgs) Handles _
    chkEsposizioneN.CheckedChanged, chkEsposizioneNE.CheckedChanged, chkEsposizioneE.CheckedChanged, chkEsposizioneSE.CheckedChanged, chkEsposizioneS.CheckedChanged, chkEsposizioneSW.CheckedChanged, chkEsposizioneW.CheckedChanged, chkEsposizioneNW.CheckedChanged
        SimulaIntervento()
    End Sub

    Private Sub cmbEstensione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEstensione.SelectedIndexChanged
        On Error Resume Next

        ' Index 1 shows only the compass panel. Index 2 and any index above 3 show only the list.
        ' Indexes 0 and 3 show neither. RiempiComboEstensione then refills for that index before
        ' the simulation runs.
        listaEstensione.Visible = cmbEstensione.SelectedIndex > 1 AndAlso cmbEstensione.SelectedIndex <> 3
        PanelEsposizione.Visible = cmbEstensione.SelectedIndex = 1

        RiempiComboEstensione(cmbEstensione.SelectedIndex)
        SimulaIntervento()

        ' The panel title echoes the chosen extension, and the view scrolls so the panel stays on
        ' screen.
        ExpandablePanelEstensione.Text = "Estensione dell'intervento: " & cmbEstensione.Text
        Me.ScrollControlIntoView(ExpandablePanelEstensione)

    End Sub

    Private Sub cmbPrima_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbPrima.ButtonCustomClick
        Modifica(True)
    End Sub

    ''' <summary>
    ''' Opens the "after" structure for editing; a combo with no selection contributes id 0. The
    ''' flag is computed before the fallback. With before 12 and after 12 it is True. With before 12
    ''' and no after, it is False and structure 12 is edited. With both empty nothing opens.
    ''' </summary>
    Private Sub cmbDopo_ButtonCustomClick2(sender As Object, e As EventArgs) Handles cmbDopo.ButtonCustom2Click
        On Error Resume Next

        Dim erroreAperturaFinestra = False

        Dim idStrutturaPrima As Integer
        If cmbPrima.SelectedIndex <> -1 Then
            idStrutturaPrima = IDPrima
        End If

        Dim idStrutturaDopo As Integer
        If cmbDopo.SelectedIndex <> -1 Then
            idStrutturaDopo = IDDopo
        End If
        erroreAperturaFinestra = idStrutturaPrima = idStrutturaDopo

        If idStrutturaDopo = 0 AndAlso idStrutturaPrima <> 0 Then
            idStrutturaDopo = idStrutturaPrima
        End If

        If idStrutturaDopo <> 0 Then
            ModificaStruttura(idStrutturaDopo, erroreAperturaFinestra)
        End If

        ' Zone and structure data are refreshed after any edit attempt, including when no
        ' structure was opened.
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, True)

    End Sub

    Private Sub cmbDopo_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbDopo.ButtonCustomClick
        On Error Resume Next
        ' Passes id 0 with a False flag, a call the edit button above never makes because it skips
        ' id 0.
        ModificaStruttura(0, False)
    End Sub

    Private Sub chkColore_CheckedChanged(sender As Object, e As EventArgs) Handles chkColore.CheckedChanged
        cmbColore.Enabled = chkColore.Checked
        cmbColore.Visible = chkColore.Checked
    End Sub

    ''' <summary>
    ''' Choosing deletion clears the colour option, which through chkColore_CheckedChanged also
    ''' hides and disables cmbColore.
    ''' </summary>
    Private Sub RadioEliminaStruttura_CheckedChanged(sender As Object, e As EventArgs) Handles RadioEliminaStruttura.CheckedChanged
        If RadioEliminaStruttura.Checked Then
            chkColore.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both combos, and the simulation runs before the preview. Picking a
    ''' "before" item while no "after" item is selected copies the same index into cmbDopo, so the
    ''' after structure defaults to the before one, and enables the improve button on the
    ''' intervention preview.
    ''' </summary>
    Private Sub cmbDopo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPrima.SelectedIndexChanged,
                                                                                      cmbDopo.SelectedIndexChanged
        On Error Resume Next

        SimulaIntervento()

        If sender Is cmbPrima Then
            AnteprimaStruttura(IDPrima, True)

            If cmbDopo.SelectedIndex < 0 Then
                cmbDopo.SelectedIndex = cmbPrima.SelectedIndex
                ctrPreviewIntervento.MostraPulsanteMigliora = True
            End If
        Else
            AnteprimaStruttura(IDDopo, False)
        End If

    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        ' The structure combos are refilled with no name to select before simulating.
        Mostra_StruttureNeiCombo("")

        SimulaIntervento()

        ' With a type chosen, the type panel shrinks to a 30-pixel strip docked at the top and the
        ' tile grid is hidden. With none chosen, both fill the control and the tiles come to the
        ' front.
        If cmbTipo.SelectedIndex <> -1 Then
            PanelTipoStru.Height = 30
            PanelTipoStru.Dock = DockStyle.Top
            PanelTipoStru.SendToBack()

            PanelTiles.Visible = False
            PanelTiles.SendToBack()
        Else
            PanelTipoStru.Dock = DockStyle.Fill
            PanelTiles.Dock = DockStyle.Fill

            PanelTiles.Visible = True
            PanelTiles.BringToFront()

        End If

        ' The five option panels are shown in both cases. SuspendLayout and ResumeLayout group
        ' these visibility changes into one layout pass.
        Me.SuspendLayout()

        ExpandablePanelIntervento.Visible = True
        ExpandablePanelEstensione.Visible = True
        ExpandablePanelDescrizione.Visible = True
        ExpandablePanelCosti.Visible = True
        ExpandablePanelOpzioni.Visible = True

        Me.ResumeLayout()
    End Sub

    Private Sub RadioSostituisciStruttura_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSostituisciStruttura.CheckedChanged
        ' Only the replace option enables the after combo and the colour choice.
        cmbDopo.Enabled = RadioSostituisciStruttura.Checked
        chkColore.Enabled = RadioSostituisciStruttura.Checked
        SimulaIntervento()
    End Sub

    Private Sub InitForm()
        On Error Resume Next


        ' Only the intervention panel gets True as the second initExpandable argument; the other
        ' four get False there.
        initExpandable(ExpandablePanelIntervento, True, True, True)
        initExpandable(ExpandablePanelEstensione, False, True, True)
        initExpandable(ExpandablePanelDescrizione, False, True, True)
        initExpandable(ExpandablePanelCosti, False, True, True)
        initExpandable(ExpandablePanelOpzioni, False, True, True)


        cmbPrima.ButtonCustom.Image = Archivi.My.Resources.Resources.modifica_16
        cmbPrima.ButtonCustom.Tooltip = My.Resources.Modifica_la_struttura_selezion
        cmbPrima.ButtonCustom2.Visible = False

        cmbDopo.ButtonCustom2.Image = Archivi.My.Resources.Resources.modifica_16
        cmbDopo.ButtonCustom2.Tooltip = My.Resources.Modifica_la_struttura_selezion
        cmbDopo.ButtonCustom2.Visible = True
        cmbDopo.ButtonCustom.Image = Archivi.My.Resources.Resources.nuovo_
        cmbDopo.ButtonCustom.Tooltip = Archivi.My.Resources.Resources.Crea_un_nuovo_elemento
        cmbDopo.ButtonCustom.Visible = True

        PanelEsposizione.BackgroundImage = Sink.CompassImage
        PanelEsposizione.BackgroundImageLayout = ImageLayout.Center

        ' The compass panel is fixed at 140 pixels square and the checkboxes are placed on it. For
        ' a 14-pixel sign, N sits at (63,1), E at (125,63) and S at (63,125). The diagonals sit 30
        ' pixels in from the corners, for example SE at (96,96).
        PanelEsposizione.Size = New Size(140, 140)

        Dim wg As Single = PanelEsposizione.Width
        Dim sizeChkBX As Single = chkEsposizioneN.CheckSignSize.Width
        Dim margine As Single = 30

        chkEsposizioneN.Location = New Point((wg / 2) - (sizeChkBX / 2), 1)
        chkEsposizioneNE.Location = New Point(wg - sizeChkBX - margine, margine)
        chkEsposizioneE.Location = New Point(wg - sizeChkBX - 1, (wg / 2) - (sizeChkBX / 2))
        chkEsposizioneSE.Location = New Point(wg - sizeChkBX - margine, wg - sizeChkBX - margine)
        chkEsposizioneS.Location = New Point((wg / 2) - (sizeChkBX / 2), wg - sizeChkBX - 1)
        chkEsposizioneSW.Location = New Point(margine, wg - sizeChkBX - margine)
        chkEsposizioneW.Location = New Point(1, (wg / 2) - (sizeChkBX / 2))
        chkEsposizioneNW.Location = New Point(margine, margine)

        initTiles()
    End Sub

    ''' <summary>
    ''' Eight type tiles, each 232 pixels square, get a normal and a hover image drawn at that fixed
    ''' size, plus the same eButtonColor value.
    ''' </summary>
    Private Sub initTiles()
        Dim w As Double = 232

        BtnParete.Size = New Size(w, w)


        BtnParete.Image = My.Resources.Int_PARETE
        BtnParete.HoverImage = My.Resources.Int_PARETE_OVER
        BtnParete.ImageFixedSize = New Size(w, w)

        BtnParete.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)

        BtnCopertura.Size = New Size(w, w)
        BtnCopertura.Image = My.Resources.Int_COPERTURA
        BtnCopertura.HoverImage = My.Resources.Int_COPERTURA_OVER
        BtnCopertura.ImageFixedSize = New Size(w, w)

        BtnCopertura.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnPorta.Size = New Size(w, w)
        BtnPorta.Image = My.Resources.Int_PORTE
        BtnPorta.HoverImage = My.Resources.Int_PORTE_OVER

        BtnPorta.ImageFixedSize = New Size(w, w)
        BtnPorta.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnPavimento.Size = New Size(w, w)
        BtnPavimento.Image = My.Resources.Int_PAVIMENTO
        BtnPavimento.HoverImage = My.Resources.Int_PAVIMENTO_OVER
        BtnPavimento.ImageFixedSize = New Size(w, w)
        BtnPavimento.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnSoffitto.Size = New Size(w, w)
        BtnSoffitto.Image = My.Resources.Int_SOFFITTO
        BtnSoffitto.HoverImage = My.Resources.Int_SOFFITTO_OVER
        BtnSoffitto.ImageFixedSize = New Size(w, w)
        BtnSoffitto.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnSerramento.Size = New Size(w, w)
        BtnSerramento.Image = My.Resources.Int_SERRAMENTO
        BtnSerramento.HoverImage = My.Resources.Int_SERRAMENTO_OVER

        BtnSerramento.ImageFixedSize = New Size(w, w)
        BtnSerramento.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnPonte.Size = New Size(w, w)
        BtnPonte.Image = My.Resources.Int_PONTI_TERMICI
        BtnPonte.HoverImage = My.Resources.Int_PONTI_TERMICI_OVER

        BtnPonte.ImageFixedSize = New Size(w, w)
        BtnPonte.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)


        BtnCassonetto.Size = New Size(w, w)
        BtnCassonetto.Image = My.Resources.Int_CASSONETTO
        BtnCassonetto.HoverImage = My.Resources.Int_CASSONETTO_OVER

        BtnCassonetto.ImageFixedSize = New Size(w, w)
        BtnCassonetto.ColorTable = CType(5, DevComponents.DotNetBar.eButtonColor)

    End Sub

    Public Sub ModoBonusFiscali()
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' No simulation runs while the measure is shown: it would rebuild Estensione from the boxes
        ' before Mostra restores them. The one below runs on the restored boxes.
        PanelCosto.Tag = "A"

        ' Each preview control is built on a background Task only while its field is still
        ' Nothing. The running task is kept in TaskPreviewSDF or TaskPreviewIntervento.
        If ctrPreviewSDF Is Nothing Then
            TaskPreviewSDF = New Task(Of Archivi.ctrPreviewStruttura)(Function()
                                                                          Return InitControlloPreview()
                                                                      End Function)
            TaskPreviewSDF.Start()
        End If

        If ctrPreviewIntervento Is Nothing Then
            TaskPreviewIntervento = New Task(Of Archivi.ctrPreviewStruttura)(Function()
                                                                                 Return InitControlloPreview()
                                                                             End Function)
            TaskPreviewIntervento.Start()
        End If

        ' In tabular mode ComboItem8 is removed from the extension choices, and the Contains check
        ' makes a repeated load harmless.
        If Tabellare Then
            If cmbEstensione.Items.Contains(ComboItem8) Then
                cmbEstensione.Items.Remove(ComboItem8)
            End If
        End If

        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()
        ' Without skipREN, REN2 offers two types: window and thermal bridge. Any other REN offers
        ' seven types without window. With skipREN, all eight are offered.
        If Not skipREN Then
            If TipoREN = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2 Then
                cmbTipo.Items.Add(My.Resources.Serramento)
                cmbTipo.Items.Add(My.Resources.PonteTermico)
            Else
                cmbTipo.Items.Add(My.Resources.Parete)
                cmbTipo.Items.Add(My.Resources.Copertura)
                cmbTipo.Items.Add(My.Resources.Porta)
                cmbTipo.Items.Add(My.Resources.Pavimento)
                cmbTipo.Items.Add(My.Resources.PonteTermico)
                cmbTipo.Items.Add(My.Resources.Cassonetto)
                cmbTipo.Items.Add(My.Resources.Soffitto)
            End If
        Else
            cmbTipo.Items.Add(My.Resources.Parete)
            cmbTipo.Items.Add(My.Resources.Copertura)
            cmbTipo.Items.Add(My.Resources.Porta)
            cmbTipo.Items.Add(My.Resources.Pavimento)
            cmbTipo.Items.Add(My.Resources.Serramento)
            cmbTipo.Items.Add(My.Resources.PonteTermico)
            cmbTipo.Items.Add(My.Resources.Cassonetto)
            cmbTipo.Items.Add(My.Resources.Soffitto)
        End If

        ' Every entry is rewritten with the prefix "Intervento su ", so the displayed text differs
        ' from the raw resource string.
        For index = 0 To cmbTipo.Items.Count - 1
            cmbTipo.Items(index) = "Intervento su " & cmbTipo.Items(index).ToString
        Next
        cmbTipo.EndUpdate()

        Mostra()

        ' The tag is cleared only after Mostra, so the one simulation in this load runs on the
        ' restored values.
        PanelCosto.Tag = ""
        SimulaIntervento()

        ' hadispTabellari becomes True when NumDispTot returns any nonzero count. It is set after
        ' the simulation above has already run.
        hadispTabellari = Archivi.Edificio.clCollezioneDispersioni_11300.NumDispTot(Archivi.ClGlobal.folderTemp, False, True) <> 0

    End Sub


End Class
