' Event handlers for the photovoltaic form's ribbon. They refresh the help menu, switch the sun
' chart between circular, cylindrical and 3D views, copy obstacles from the 3D view into the 2D
' chart, and load climate data on a BackgroundWorker when the town changes. A single-slot queue
' holds the latest town picked during a run, and the heat map is drawn only once no different town
' is waiting. Other handlers cover the battery combo, the appliance menu for electrical demand,
' the schema thumbnail, the feasibility document and the monthly Excel export. The handlers share
' the mode flags cartaCircolare, cartaRettangolare and carta3D, the town fields pLastComune and
' pLastComuneInCoda, istanzaPhv, and the pModificato flag that several handlers set when the
' project changes.
Imports Syncfusion.Chart
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Comune
Imports TERMOLOG.Archivi.File
Imports TERMOLOG.Archivi.Progetto
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Documenti
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Solare.clParticolaritaSole
Imports TERMOLOG.Archivi.Solare.clOstacolo
Imports TERMOLOG.Archivi.Solare.Orizzonte
Imports TERMOLOG.Archivi.Solare.Carta
Imports WW.Math
Imports System.Windows.Forms

Imports Bralerex.XCAD2D
Imports System.Globalization.CultureInfo

Imports TERMOLOG.STR.SolraDex
Imports System.ComponentModel
Imports Syncfusion.XlsIO

Imports WW.Cad.Base
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports WW.Cad.Drawing

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators

Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Xml.Serialization

Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Archivi.Anagrafiche
Imports TERMOLOG.Archivi.File.Files
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Programma

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Rebuilds the help menu texts each time the popup opens, so subscription, studio data,
    ''' version, cloud and proxy entries show current values. With On Error Resume Next, a failing
    ''' step is skipped and the remaining items are still updated.
    ''' </summary>
    Private Sub btnHelp_PopupShowing(sender As Object, e As EventArgs) Handles btnHelp.PopupShowing
        On Error Resume Next
        ' The subscription entry is filled only outside trial and academy mode; in those modes it
        ' is hidden instead.
        If Not (IsProva() OrElse AbilitazioneCache.Cache.Academy) Then
            btnHelp_Abbonamento.Text = String.Format(My.Resources.Il_mio_abbonamento_font_color_, Abbonamento_Scadenza(ABBONAMENTO_PACCHETTI.TERMOLOG))
            ' The warning symbol depends only on whether the formatted text contains the word
            ' "scaduto", so the resource text and the expiry value must keep using that word.
            If btnHelp_Abbonamento.Text.Contains("scaduto") Then btnHelp_Abbonamento.Symbol = "57393" Else btnHelp_Abbonamento.Symbol = ""
        Else
            btnHelp_Abbonamento.Visible = False
        End If

        ' Studio data is loaded lazily on the first popup. The repeated ID = 0 test on the next
        ' line covers the case where loading found nothing, and then shows the prompt to set the
        ' data.
        If AnagraficaStudio.Studio.ID = 0 Then AnagraficaStudio.CaricaDati()
        If AnagraficaStudio.Studio.ID = 0 Then btnHelp_DatiStudio.Text = String.Format(My.Resources.Dati_del_mio_studio_font_color, My.Resources.clicca_per_impostare) Else btnHelp_DatiStudio.Text = String.Format(My.Resources.Dati_del_mio_studio_font_color, AnagraficaStudio.Studio.ToString)
        ' RecalcSize is called after each text change so the menu item resizes to the new text.
        btnHelp_DatiStudio.RecalcSize()

        btnHelp_Autoupdate.Text = LabelVersioneText()
        btnHelp_Autoupdate.RecalcSize()

        Dim cloudUtente, cloudPassword As String
        Cloud_Credenziali_Get(cloudUtente, cloudPassword)
        ' Both strings are tested, with a non-short-circuit And. The signed-in text is chosen only
        ' when user and password are both non-empty.
        If cloudUtente <> "" And cloudPassword <> "" Then btnHelp_Cloud.Text = My.Resources.Accesso_Cloud_font_color_Gray_ Else btnHelp_Cloud.Text = My.Resources.Accesso_Cloud_font_color_Gray_0
        btnHelp_Cloud.RecalcSize()

        If Cloud_HaProxy() Then btnHelp_Proxy.Text = My.Resources.Credenziali_proxy_font_color_G Else btnHelp_Proxy.Text = My.Resources.Credenziali_proxy_font_color_G0
        btnHelp_Proxy.RecalcSize()

    End Sub


    Private Sub btnAnagrafica_Click(sender As Object, e As EventArgs) Handles btnDati_Anagrafica.Click
        On Error Resume Next
        helperPersone.MostraRicercaEModificaAnagrafica(True)
    End Sub

#Region "Carta solare"
    ''' <summary>
    ''' Applies the mode flags set by the click handlers and takes no arguments, so the flags must
    ''' be set before the call. Select Case True runs the first branch whose flag is True. If no
    ''' flag is set, no view changes and only the ribbon layout is recalculated.
    ''' </summary>
    Private Sub ckbCircolare_CheckedChanged()
        On Error Resume Next
        Select Case True
            Case cartaCircolare
                RibbonBarCartaSolare_Sfondo.Visible = True
                ctrCartaSolare1.settaCircolare(True)
                ctrCartaSolare1.ridisegna()
                ctrCartaSolare1.Visible = True
                ' ctr3D can still be Nothing here because it is used only after 3D mode has been
                ' entered, hence the guard.
                If Not IsNothing(ctr3D) Then ctr3D.Visible = False
                ctrCartaSolare1.BringToFront()
                btnCartaSolare_Raggio.Enabled = True
                ' Selection is restored only in circular mode; the rectangular branch does not
                ' call seleziona.
                ctrCartaSolare1.seleziona()
            Case cartaRettangolare
                RibbonBarCartaSolare_Sfondo.Visible = False
                ctrCartaSolare1.settaCircolare(False)
                ctrCartaSolare1.ridisegna()
                ctrCartaSolare1.Visible = True
                If Not IsNothing(ctr3D) Then ctr3D.Visible = False
                ctrCartaSolare1.BringToFront()
                btnCartaSolare_Raggio.Enabled = False
            Case carta3D
                btnCartaSolare_Raggio.Enabled = True
                RibbonBarCartaSolare_Sfondo.Visible = False
                ' cartaSolare3D_init runs before ctr3D is touched in this branch, which is what
                ' lets the next line use ctr3D without a null check.
                cartaSolare3D_init()
                ctr3D.Visible = True
                ctrCartaSolare1.Visible = False
                ctr3D.BringToFront()
        End Select
        ' The options bar is reset to width 500, and both bars re-layout after buttons were shown,
        ' hidden or enabled.
        RibbonBarCartaSolare_Opzioni.Width = 500
        RibbonBarCartaSolare_Opzioni.RecalcLayout()
        RibbonBarCartaSolare_Ostacoli.RecalcLayout()
    End Sub

    ''' <summary>
    ''' All three flags are cleared before one is set from the sender, so at most one mode is active
    ''' when ckbCircolare_CheckedChanged reads them.
    ''' </summary>
    Private Sub btnCircolare_Click(sender As Object, e As EventArgs) Handles btnCartaSolare_Circolare.Click, btnCartaSolare_Rettangolare.Click, btnCartaSolare_3D.Click
        On Error Resume Next
        cartaCircolare = False : cartaRettangolare = False : carta3D = False
        Select Case True
            Case sender Is btnCartaSolare_Circolare : cartaCircolare = True
            Case sender Is btnCartaSolare_Rettangolare : cartaRettangolare = True
            Case sender Is btnCartaSolare_3D : carta3D = True
        End Select
        RibbonBarCartaSolare_Opzioni.Width = 500
        RibbonBarCartaSolare_Opzioni.RecalcLayout()

        ckbCircolare_CheckedChanged()
    End Sub

    ''' <summary>
    ''' Runs when the 3D view raises ostacoliGenerati. cartaSolare_Init runs first so the 2D chart
    ''' exists before its obstacle list is touched. There is no error trap here, so exceptions reach
    ''' the code that raised the event.
    ''' </summary>
    Private Sub iniettaOstacoli() Handles ctr3D.ostacoliGenerati
        cartaSolare_Init()

        ' Obstacles from the 3D view replace the 2D list rather than adding to it. With an empty
        ' 3D list the 2D list is cleared and the chart is redrawn.
        If Not IsNothing(ctrCartaSolare1) AndAlso Not IsNothing(ctrCartaSolare1.Ostacoli) Then ctrCartaSolare1.Ostacoli.Ostacoli.Clear()
        If Not IsNothing(ctr3D.ostacoli) AndAlso ctr3D.ostacoli.Count > 0 Then
            If Not IsNothing(ctrCartaSolare1) AndAlso Not IsNothing(ctrCartaSolare1.Ostacoli) Then ctrCartaSolare1.Ostacoli.Ostacoli.AddRange(ctr3D.ostacoli)
        End If
        ' Aggiorna redraws the 2D chart with the replaced list, including when the list was left
        ' empty.
        If Not IsNothing(ctrCartaSolare1) Then ctrCartaSolare1.Aggiorna()
    End Sub

    ''' <summary>
    ''' Recomputes the climate data on the UI thread, separate from the background loading started
    ''' by a town change.
    ''' </summary>
    Private Sub btnHeatMapAggiorna_Click(sender As Object, e As EventArgs) Handles btnHeatMapAggiorna.Click
        Comune_CalcolaDatiClimatici_2013()
    End Sub

    ''' <summary>
    ''' sender's text carries "latitude|longitude". CDbl parses both parts with the current culture.
    ''' Under a comma-decimal culture, "45,07|7,68" gives 45.07 and 7.68. Without an error trap, a
    ''' text with no "|" or a bad number throws here.
    ''' </summary>
    Private Sub CtrDatiProgetto1_CambiatoComune(sender As Object, e As EventArgs) Handles CtrDatiProgetto1.CambiatoComune

        Dim Latitudine As Double = CDbl(sender.ToString.Split("|"c)(0))
        Dim Longitudine As Double = CDbl(sender.ToString.Split("|"c)(1))

        pLatitudine = Latitudine
        pLongitudine = Longitudine

        ' The sun object is rebuilt from the new latitude, and the longitude is set on it
        ' afterwards.
        Sole = New clSole(pLatitudine)
        Sole.Longitudine = Longitudine

        ' The sun chart control is disposed on every town change and left as Nothing until it is
        ' created again.
        If ctrCartaSolare1 IsNot Nothing Then
            ctrCartaSolare1.Dispose()
            ctrCartaSolare1 = Nothing
        End If

        ' Only one town waits in the queue. If A is loading and the user picks B and then C, the
        ' queue ends up holding C, and B is never loaded.
        If BackgroundWorker1.IsBusy Then
            pLastComuneInCoda = CtrDatiProgetto1.Comune
        Else
            BackgroundWorker1.RunWorkerAsync(CtrDatiProgetto1.Comune)
        End If

        ' A town change marks the project as modified even before its climate data is loaded.
        pModificato = True

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. If the archive has no climate data for the town, that data is
    ''' computed first. The town is then read into pComuneCorrente and imported into pMotoreOrario,
    ''' but only when it differs from pLastComune. pLastComune is written only in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        Dim ComuneKey As String = e.Argument.ToString

        ' The check and the silent recalculation get the key after controlloStringaDaRegistrare,
        ' while RetrieveFromDb below gets the raw key.
        If Not Comune_HaDatiCimatici_2013_SqlCE(controlloStringaDaRegistrare(ComuneKey, False), Programma.Nome_db) Then Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(controlloStringaDaRegistrare(ComuneKey, False), False)

        Dim caricato As Boolean = True
        ' Choosing the town already loaded skips the read, so caricato stays True and the key is
        ' returned. Because of On Error Resume Next, an error anywhere above leaves Err.Number
        ' set, and that also yields an empty result.
        If Me.pLastComune <> ComuneKey Then
            caricato = pComuneCorrente.RetrieveFromDb(ComuneKey, Programma.Nome_db, Nothing)
            pMotoreOrario.ImportaDatiClimatici(pComuneCorrente, True)
        End If

        ' The key is returned only when the town was read, so RunWorkerCompleted can record it as
        ' the last loaded town and compare it with the queue. After a failure the town is loaded again.
        If caricato AndAlso Err.Number = 0 Then e.Result = ComuneKey Else e.Result = String.Empty

    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends. An empty result clears pLastComune, so the next
    ''' request for any town reads it again.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next

        pLastComune = CStr(e.Result)

        ' The queue is taken and cleared here, on the UI thread, so a town chosen during a run is
        ' never lost.
        Dim comuneInCoda As String = pLastComuneInCoda
        pLastComuneInCoda = String.Empty

        ' When a different town is waiting, another run starts and nothing is drawn for the town
        ' just loaded. The heat map is drawn only for the last town in the chain. A queued town
        ' equal to the one just loaded is dropped, and the chart is drawn.
        If Not String.IsNullOrEmpty(comuneInCoda) AndAlso pLastComune <> comuneInCoda Then
            BackgroundWorker1.RunWorkerAsync(comuneInCoda)
        Else

            ' A new grid is built on each pass, and the previous one is disposed. The grid only
            ' carries the data: row 0 holds direct irradiation and row 1 diffuse irradiation. Grid
            ' columns 1 to 12 map to array indexes 0 to 11, so column 1 gets element 0.
            If Tabella IsNot Nothing Then Tabella.Dispose()
            Tabella = New Syncfusion.Windows.Forms.Grid.GridControl
            Tabella.RowCount = 2
            Tabella.ColCount = 12

            For index = 1 To 12

                Tabella.Item(0, index).CellValue = pComuneCorrente.Irradiazione_Diretta_H_2013(index - 1)
                Tabella.Item(1, index).CellValue = pComuneCorrente.Irradiazione_Diffusa_H_2013(index - 1)

            Next

            ' The chart is put into the panel, filled to it, emptied and then redrawn from the
            ' grid before EsportaPhantom is called.
            PanelSunChart.Controls.Add(pGraficojs)
            pGraficojs.Dock = DockStyle.Fill
            pGraficojs.Visible = True

            pGraficojs.SvuotaGrafico()
            Comune_MostraHeatMapAnnuale(pGraficojs, Tabella)
            pGraficojs.EsportaPhantom(1200, 0, 0, 0, "", True, False)

        End If
    End Sub
#End Region
#Region "Bonus fiscali"

    ''' <summary>
    ''' The bonus control is created and added to the panel only on the first call. NewLoad runs on
    ''' every call, so later calls reload the existing control.
    ''' </summary>
    Private Sub BonusFiscali_CreaControllo()
        On Error Resume Next

        If ctrBonus1 Is Nothing Then
            ctrBonus1 = New ctrBonusFiscaliFotovoltaico
            ctrBonus1.CreateControl()
            ctrBonus1.Dock = System.Windows.Forms.DockStyle.Fill
            PanelBonusFiscali.Controls.Add(ctrBonus1)
        End If

        ctrBonus1.NewLoad()

    End Sub

    ''' <summary>
    ''' Index 0 is the combo entry for browsing the archive; any other index opens the selected
    ''' battery for editing. Both branches refill the combo and then select an id again, because the
    ''' refill rebuilds the items.
    ''' </summary>
    Private Sub btnArchivioBatterie_Click(sender As Object, e As EventArgs) Handles btnArchivioBatterie.Click
        On Error Resume Next
        If (cmbBatteria.SelectedIndex = 0) Then

            Dim frmview2 As New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO, clGlobal.folderTemp, True)
            frmview2.Seleziona()
            frmview2.ShowDialog()

            clBatteriaAccumulo.RiempiComboBatterie(cmbBatteria, True)

            ' After browsing, the combo is repositioned only when a battery was picked, that is
            ' when idSelezionato is not 0.
            If frmview2.idSelezionato <> 0 Then ctrWizardFotovoltaico_Passo2.SettaCombo(cmbBatteria, frmview2.idSelezionato)

            frmview2.Dispose()
            frmview2 = Nothing

        Else

            ' The id comes from the clElementoCombo at the selected index and is converted with
            ' CInt.
            Dim selezionato As Integer = CInt(CType(cmbBatteria.Items(cmbBatteria.SelectedIndex), TERMOLOG.Strumenti.clElementoCombo).Id)
            Dim frm As New frmArchivio_Batteria(selezionato)
            frm.ShowDialog()
            clBatteriaAccumulo.RiempiComboBatterie(cmbBatteria, True)
            ctrWizardFotovoltaico_Passo2.SettaCombo(cmbBatteria, selezionato)

        End If
    End Sub

    ''' <summary>
    ''' Index 0 leaves both fields free for manual entry and moves focus to txtEffAcc. Any other
    ''' entry copies Campo1 into txtCap and Campo5 into txtEffAcc. A Nothing selection exits before
    ''' the read-only state is changed.
    ''' </summary>
    Private Sub cmbBatteria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBatteria.SelectedIndexChanged
        On Error Resume Next
        If cmbBatteria.SelectedItem Is Nothing Then Exit Sub
        If cmbBatteria.SelectedIndex = 0 Then
            txtEffAcc.Focus()
        Else
            Dim valore As Double = CDbl(CType(cmbBatteria.SelectedItem, clElementoCombo).Campo1)

            txtCap.Text = CStr(valore)

            valore = CDbl(CType(cmbBatteria.SelectedItem, clElementoCombo).Campo5)
            txtEffAcc.Value = valore
        End If

        ' Both fields are read-only exactly when a stored battery is selected.
        txtEffAcc.ReadOnly = (cmbBatteria.SelectedIndex <> 0)
        txtCap.ReadOnly = (cmbBatteria.SelectedIndex <> 0)

    End Sub
#End Region

#Region "Fabbisogno elettrico"

    ''' <summary>
    ''' Builds the appliance submenu and sets the button images. If the submenu already has items
    ''' the method returns at once, so repeated calls do not add duplicate items or duplicate Click
    ''' handlers.
    ''' </summary>
    Private Sub interfaccia_CreaFabbisognoElettrico()
        On Error Resume Next

        If btnFAbbisogniElettrici_Apparecchio.SubItems.Count > 0 Then Exit Sub

        btnFAbbisogniElettrici_Elimina.Image = My.Resources.Resources.elimina_24_2
        btnFAbbisogniElettrici_Duplica.Image = My.Resources.Resources.duplica_24
        btnFAbbisogniElettrici_Apparecchio.Image = My.Resources.apparecchio_24
        btnFAbbisogniElettrici_NuovoDiretto.Image = My.Resources.Resources.colonnina_24
        btnFAbbisogniElettrici_Converti.Image = My.Resources.Resources.aggiorna_24

        Dim apparecchi As New System.Collections.Specialized.StringCollection

        apparecchi.Add("Frigorifero")
        apparecchi.Add("Congelatore")
        apparecchi.Add("Forno elettrico")
        apparecchi.Add("Lavastoviglie")
        apparecchi.Add("Lavatrice")
        apparecchi.Add("Scaldabagno")
        apparecchi.Add("Televisore")
        apparecchi.Add("Videoregistratore")
        apparecchi.Add("Radio")
        apparecchi.Add("Computer")
        apparecchi.Add("Stampante")
        apparecchi.Add("Fotocopiatrice")
        apparecchi.Add("Apparecchio generico")
        apparecchi.Add("-")
        apparecchi.Add("Appartamento")
        apparecchi.Add("Ufficio")

        btnFAbbisogniElettrici_Apparecchio.AutoExpandOnClick = True
        btnFAbbisogniElettrici_Apparecchio.ShowSubItems = False

        ' semilinea starts as False, so the first appliance does not begin a group.
        Dim semilinea As Boolean

        For Each app As String In apparecchi

            ' "-" is a marker, not an item. It makes the next real item begin a new group, so
            ' "Appartamento" starts a group after "Apparecchio generico".
            If app = "-" Then
                semilinea = True
            Else

                Dim btns As New DevComponents.DotNetBar.ButtonItem
                btns.Text = app
                btns.Tag = app
                btns.Image = My.Resources.Resources.generica_TV
                btns.BeginGroup = semilinea

                AddHandler btns.Click, AddressOf Me.ButtonX1_Click
                btnFAbbisogniElettrici_Apparecchio.SubItems.Add(btns)

                ' The flag is reset after each item, so only the first item after a marker starts
                ' a group.
                semilinea = False
            End If


        Next
    End Sub

    ''' <summary>
    ''' Shared Click handler for every appliance item. The item's text is read late-bound from
    ''' sender and passed as the demand name, with False as the first argument; the plain "new"
    ''' button passes True and an empty name instead.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs)
        CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(False, CStr(sender.text), 1, -1)
    End Sub

    Private Sub btnFAbbisogniElettrici_Duplica_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_Duplica.Click
        CtrFabbisognoElettrico1.Duplica()
    End Sub

    Private Sub btnFAbbisogniElettrici_Elimina_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_Elimina.Click
        CtrFabbisognoElettrico1.Elimina()
    End Sub

    Private Sub btnFAbbisogniElettrici_NuovoDiretto_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_NuovoDiretto.Click
        CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(True, "", 1, -1)
    End Sub

    Private Sub btnFAbbisogniElettrici_Converti_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_Converti.Click
        ' Conversion runs only when the solar module is enabled, and Registra() is called before
        ' the conversion starts.
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.SOLARE, True) Then Exit Sub
        Registra()
        CtrFabbisognoElettrico1.FabbisognoElettrico_ConverteDaConvenevlarixAdAnalitico()
    End Sub


#End Region

#Region "Gestione carta solare"

    ''' <summary>
    ''' The decrease, increase and mouse-up handlers make the same two calls, so the background
    ''' scale follows the spinner value however it was changed.
    ''' </summary>
    Private Sub btnCartaSolare_Raggio_DecreaseButtonClick(sender As Object, e As EventArgs) Handles btnCartaSolare_Raggio.DecreaseButtonClick
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()

    End Sub

    Private Sub btnCartaSolare_Raggio_IncreaseButtonClick(sender As Object, e As EventArgs) Handles btnCartaSolare_Raggio.IncreaseButtonClick
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_Raggio_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCartaSolare_Raggio.MouseUp
        ctrCartaSolare1.ImpostaScalaSfondo(btnCartaSolare_Raggio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    ''' <summary>
    ''' The tooltip shows the current value as a percentage; a value of 40 gives "Grigio al 40%".
    ''' </summary>
    Private Sub btnCartaSolare_IntensitàGrigio_IncreaseButtonClick(sender As Object, e As EventArgs) Handles btnCartaSolare_IntensitàGrigio.IncreaseButtonClick, btnCartaSolare_IntensitàGrigio.DecreaseButtonClick
        On Error Resume Next
        btnCartaSolare_IntensitàGrigio.Tooltip = String.Format("Grigio al {0}%", btnCartaSolare_IntensitàGrigio.Value.ToString)
        ctrCartaSolare1.ImpostaGrigioSfondo(btnCartaSolare_IntensitàGrigio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub
    Private Sub btnCartaSolare_IntensitàGrigio_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCartaSolare_IntensitàGrigio.MouseUp
        On Error Resume Next
        btnCartaSolare_IntensitàGrigio.Tooltip = String.Format("Grigio al {0}%", btnCartaSolare_IntensitàGrigio.Value.ToString)
        ctrCartaSolare1.ImpostaGrigioSfondo(btnCartaSolare_IntensitàGrigio.Value)
        ctrCartaSolare1.Aggiorna()
    End Sub

    Private Sub btnCartaSolare_SfondoGrigio_CheckedChanged(sender As Object, e As EventArgs) Handles btnCartaSolare_SfondoGrigio.CheckedChanged
        ctrCartaSolare1.ImpostaSfondo(btnCartaSolare_SfondoGrigio.Checked)
    End Sub

    Private Sub btnCartaSolare_EliminaSfondo_Click(sender As Object, e As EventArgs) Handles btnCartaSolare_EliminaSfondo.Click
        ctrCartaSolare1.Sfondo_Elimina()
    End Sub

    ''' <summary>
    ''' The old angle is saved before the dialog opens, so Sfondo_Ruota gets both angles. Going from
    ''' 10 to 25 calls it with 25 and 10. Cancelling leaves the angle, the background and the
    ''' tooltip unchanged.
    ''' </summary>
    Private Sub btnCartaSolare_Ruota_Click(sender As Object, e As EventArgs) Handles btnCartaSolare_Ruota.Click
        Dim frm As New Bralerex.XCAD2D.D2D.Designer.frmAngoloCompass

        Dim precedenteAngoloRispettoAlNord As Double = istanzaPhv.angoloRispettoAlNord
        frm.SetAngolo(istanzaPhv.angoloRispettoAlNord)

        If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            istanzaPhv.angoloRispettoAlNord = frm.GetAngolo
            ctrCartaSolare1.Sfondo_Ruota(istanzaPhv.angoloRispettoAlNord, precedenteAngoloRispettoAlNord)
            Init_ToolTip(btnCartaSolare_Ruota, String.Format("Rotazione rispetto al Nord: {0}°", istanzaPhv.angoloRispettoAlNord.ToString))
        End If

    End Sub

#End Region

#Region "Schemi"
    ''' <summary>
    ''' After the schema dialog closes, the thumbnail is rebuilt from the current selection.
    ''' </summary>
    Private Sub pctSchema_Click(sender As Object, e As EventArgs) Handles pctSchema.Click
        On Error Resume Next
        Dim frm As New frmFotovoltaico_Schemi
        frm.ShowDialog()
        schemi_Aggiorna()
    End Sub

    ''' <summary>
    ''' The border is drawn first. With no schema selected, a centred placeholder text is drawn;
    ''' otherwise the thumbnail is stretched to the box. If istanzaPhv is Nothing, only the border
    ''' appears.
    ''' </summary>
    Private Sub pctSchema_Paint(sender As Object, e As PaintEventArgs) Handles pctSchema.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(System.Drawing.Pens.Silver, 0, 0, pctSchema.Width - 1, pctSchema.Height - 1)
        If istanzaPhv Is Nothing Then Exit Sub
        If istanzaPhv.SchemiSelezionati.Count = 0 Then
            Dim rect As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, pctSchema.Width - 1, pctSchema.Height - 1)
            Dim drawFormat As New System.Drawing.StringFormat
            drawFormat.Alignment = System.Drawing.StringAlignment.Center
            drawFormat.LineAlignment = System.Drawing.StringAlignment.Center
            e.Graphics.DrawString("seleziona uno schema...", Me.Font, System.Drawing.Brushes.Silver, rect, drawFormat)
            Exit Sub
        End If
        If Not pImagePannelli Is Nothing Then e.Graphics.DrawImage(pImagePannelli, 0, 0, pctSchema.Width, pctSchema.Height)
    End Sub

    ''' <summary>
    ''' Takes the part before "|" of the first selected schema, lowercases it and swaps ".doc" for
    ''' "-MINI.png". For example, "Schemi\A.doc|x" becomes "schemi\a-MINI.png". Tag and image are
    ''' cleared first, so with no selection the box shows the placeholder after Refresh repaints it.
    ''' </summary>
    Private Sub schemi_Aggiorna()
        On Error Resume Next
        pctSchema.Tag = ""
        pImagePannelli = Nothing
        If istanzaPhv.SchemiSelezionati.Count > 0 Then
            Dim SchemaPath As String = istanzaPhv.SchemiSelezionati(0).Split("|"c)(0).ToLower
            SchemaPath = SchemaPath.Replace(".doc", "-MINI.png")
            pctSchema.Tag = SchemaPath
            pImagePannelli = Immagini.CaricaImmagine(SchemaPath)
        End If
        pctSchema.Refresh()
    End Sub

#End Region

#Region "Super bonus"
    Private Sub btnBonus_Parametri_Click(sender As Object, e As EventArgs) Handles btnBonus_Parametri.Click
        ctrBonus1.Parametri()
    End Sub

    Private Sub btnBonus_Stampa_Click(sender As Object, e As EventArgs) Handles btnBonus_Stampa.Click
        ctrBonus1.Stampa()
    End Sub

    ''' <summary>
    ''' Steps run in order: key check, demo test, wait panel, saving the sun chart and the result
    ''' charts, then generating the document in the temp folder. An early Exit Sub still runs
    ''' Finally, so the wait panel is hidden on every path out.
    ''' </summary>
    Private Sub btnBonus_StudioFattibilità_Click(sender As Object, e As EventArgs) Handles btnBonus_StudioFattibilità.Click
        Try

            abilitazione_ControllaPresenzaChiaveNelProgramma()
            If Not Me.TestDemo Then Exit Sub

            mostraNascondiAttendere(True)
            Dim stampaAutoconsumo1 As New clStampaAutoconsumo
            Dim nomeDocumento As String = System.IO.Path.Combine(clGlobal.folderTemp, "Studio di fattibilità.docx")

            CartaSolare_DisegnaESalva()
            ' DoEvents lets pending UI messages run after the sun chart is drawn and saved, before
            ' the result charts are saved.
            Application.DoEvents()

            CtrRisultati.Salva_Grafici()

            stampaAutoconsumo1.ctrbonus1 = ctrBonus1
            ' A False return is reported as a document that could not be written. The message
            ' points to the file possibly being open.
            If stampaAutoconsumo1.stampa(nomeDocumento) Then
                If System.IO.File.Exists(nomeDocumento) Then
                    ' The file is opened through StampaGenerica unless UsaWpSistema_WORD is set,
                    ' in which case the system's default program opens it.
                    If Not Strumenti.Programma.UsaWpSistema_WORD() Then
                        StampaGenerica.ApriFile(nomeDocumento)
                    Else
                        Diagnostics.Process.Start(nomeDocumento)
                    End If
                End If
            Else
                MsgBox(String.Format("Impossibile generare il documento, verifica che il file {0} non sia aperto", nomeDocumento), MsgBoxStyle.Information, "Attenzione")
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.ATTENZIONE)
        Finally
            mostraNascondiAttendere(False)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the community self-consumption results to one workbook with 12 sheets, one per
    ''' month. The default path is in the projects folder. When a project file is open, the path is
    ''' derived from its name with the "_autoconsumo_collettivo" suffix and the .xlsx extension.
    ''' </summary>
    Private Sub btnBonus_DettagliAutoconsumo_Click(sender As Object, e As EventArgs) Handles btnBonus_DettagliAutoconsumo.Click
        'lavora solo su file di excel
        Dim excelEngine1New As Syncfusion.XlsIO.ExcelEngine = Nothing
        Dim book As IWorkbook = Nothing
        Try
            abilitazione_ControllaPresenzaChiaveNelProgramma()
            If Not Me.TestDemo Then Exit Sub

            ' initComunità runs before the three data sources of
            ' CtrFotovoltaico_RisultatiComunita1 are read for the export.
            ctrBonus1.initComunità()
            Dim pathFileSalvare As String = System.IO.Path.Combine(Programma.Folder_Progetti, "autoconsumo_collettivo.xlsx")
            If Not String.IsNullOrEmpty(pNomeFileCorrente) Then pathFileSalvare = CambiaEstensione(pNomeFileCorrente, ".xlsx", "_autoconsumo_collettivo")

            excelEngine1New = New Syncfusion.XlsIO.ExcelEngine()
            Dim xls = excelEngine1New.Excel
            xls.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Xlsx
            book = xls.Workbooks.Create(12)
            Dim foglio As IWorksheet = Nothing

            ' Sheet i - 1 is named with MonthName(i), which follows the current culture, and gets
            ' the results for month i.
            For i = 1 To 12
                foglio = book.Worksheets(i - 1)
                foglio.Name = MonthName(i)
                clGlobal.impiantoSolareF.EsportaRisultatiAutoconsumo(foglio, ctrBonus1.CtrFotovoltaico_RisultatiComunita1.GetDataPrincipale, ctrBonus1.CtrFotovoltaico_RisultatiComunita1.GetDataPrelievi, ctrBonus1.CtrFotovoltaico_RisultatiComunita1.GetDataRisultati, i)
            Next
            foglio = Nothing

            ' On success the workbook is saved, closed and the engine disposed. On an exception
            ' the Catch closes and disposes whatever was already created.
            book.SaveAs(pathFileSalvare)
            book.Close()
            book = Nothing
            excelEngine1New.Dispose()
            excelEngine1New = Nothing
            xls = Nothing

            If System.IO.File.Exists(pathFileSalvare) AndAlso MsgBox(My.Resources.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then Process.Start(pathFileSalvare)

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            If book IsNot Nothing Then book.Close()
            If excelEngine1New IsNot Nothing Then excelEngine1New.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.ATTENZIONE)
        End Try
    End Sub

    ''' <summary>
    ''' The panel is centred only when shown. With a form width of 1001 and a panel width of 300,
    ''' (1001 - 300) / 2 = 350.5, which CInt rounds to even, giving 350.
    ''' </summary>
    Private Sub mostraNascondiAttendere(mostraNascondi As Boolean)
        If mostraNascondi Then PanelAttendere.Location = New System.Drawing.Point(CInt((Me.Width - PanelAttendere.Width) / 2), CInt((Me.Height - PanelAttendere.Height) / 2))
        PanelAttendere.Visible = mostraNascondi
        PanelAttendere.BringToFront()
    End Sub

#End Region

    ''' <summary>
    ''' The 3D view needs either the energy-community or the solar-module enablement. Without
    ''' either, the cylindrical button is checked and this handler calls itself with that button as
    ''' sender. That call cannot recurse again, because only a 3D sender reaches the check.
    ''' </summary>
    Private Sub RadioButtonSunChart_3D_Click(sender As Object, e As EventArgs) Handles RadioButtonSunChart_Cilindrica.Click, RadioButtonSunChart_Circolare.Click, RadioButtonSunChart_3D.Click
        On Error Resume Next

        If sender Is RadioButtonSunChart_3D Then

            If Not Abilitazione.AbilitatoComunitaEnergetiche(True) Then
                If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.SOLARE, True) Then
                    RadioButtonSunChart_Cilindrica.Checked = True

                    RadioButtonSunChart_3D_Click(RadioButtonSunChart_Cilindrica, New EventArgs)
                    Exit Sub
                End If
            End If

        End If

        cartaCircolare = False : cartaRettangolare = False : carta3D = False
        Select Case True
            Case sender Is RadioButtonSunChart_Circolare : cartaCircolare = True
            ' The cylindrical option sets the same rectangular mode as the ribbon's rectangular
            ' button.
            Case sender Is RadioButtonSunChart_Cilindrica : cartaRettangolare = True
            Case sender Is RadioButtonSunChart_3D : carta3D = True
        End Select
        RibbonBarCartaSolare_Opzioni.Width = 500
        RibbonBarCartaSolare_Opzioni.RecalcLayout()

        ckbCircolare_CheckedChanged()
    End Sub
    ''' <summary>
    ''' The grey intensity spinner is usable only while the grey background is checked.
    ''' </summary>
    Private Sub btnCartaSolare_SfondoGrigio_Click(sender As Object, e As EventArgs) Handles btnCartaSolare_SfondoGrigio.Click
        btnCartaSolare_IntensitàGrigio.Enabled = btnCartaSolare_SfondoGrigio.Checked
    End Sub
    ''' <summary>
    ''' Switching ribbon tabs alone marks the project as modified.
    ''' </summary>
    Private Sub RibbonControl1_SelectedRibbonTabChanged(sender As Object, e As EventArgs) Handles RibbonControl1.SelectedRibbonTabChanged
        pModificato = True
    End Sub

    Private Sub CtrFabbisognoElettrico1_Modificato(sender As Object, e As EventArgs) Handles CtrFabbisognoElettrico1.Modificato
        pModificato = True
    End Sub

    Private Sub ctrBonus1_AbilitaPulsante() Handles ctrBonus1.AbilitaPulsante
        btnBonus_Parametri.Enabled = True
    End Sub

    Private Sub ctrBonus1_DisAbilitaPulsante() Handles ctrBonus1.DisAbilitaPulsante
        btnBonus_Parametri.Enabled = False
    End Sub

    ''' <summary>
    ''' Edit-battery raises the Click of btnPannello_ArchivioBatterie instead of running its own
    ''' logic.
    ''' </summary>
    Private Sub btnBatteria_Modifica_Click(sender As Object, e As EventArgs) Handles btnBatteria_Modifica.Click
        btnPannello_ArchivioBatterie.RaiseClick()
    End Sub

    ''' <summary>
    ''' The condominium dialog gets the form's temp folder. The project is marked modified whatever
    ''' the dialog returns.
    ''' </summary>
    Private Sub btnDati_Condominio_Click(sender As Object, e As EventArgs) Handles btnDati_Condominio.Click
        On Error Resume Next
        Dim frm As New frmCondominio
        frm.foldertemp = foldertemp
        frm.ShowDialog()
        pModificato = True
    End Sub
End Class
End Namespace
