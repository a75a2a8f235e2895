' Ribbon and form event handlers for the energy-diagnosis window: comparing improvement scenarios,
' managing energy bills and readings, printing zones and reports, and exporting documents. Most
' handlers act through the hosted controls CtrConfronta1, ctrBollette, ctrFirma1, CtrDiagnosi1 and
' CtrHOME_Stampa1, and call Diagnosi_Salva first whenever another component will read the
' diagnosis back by pGUID_CERTIFICAZIONE. Startup uses two background workers: BackgroundWorker1
' loads the diagnosis and sets the shared finito flag when done, while BackgroundWorker2 only
' waits for that flag so its completion handler can refresh the UI and pick the opening tab.
' Several handlers use a Tag of "A" on a control to ignore change events the code raises itself.
Imports DevComponents.DotNetBar
Imports TERMOLOG_WS.Termolog
Imports TXTextControl.SaveFileFormat
Imports System.IO
Imports TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar.Rendering
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.DeltaWei
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Archivi.PontiTermici

Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "SCENARI"

#Region "CONFRONTA"


    ''' <summary>
    ''' The button's Tag chooses the calculation; unknown tags do nothing. The project's decree is
    ''' switched to the Legge90 variant only for this calculation and restored afterwards. Because
    ''' of On Error Resume Next, a failing step is skipped rather than aborting, so the restore at
    ''' the end still runs.
    ''' </summary>
    Private Sub Cliccato_ButtonMenu_Confronta_Calcola_Legge90(sender As Object, e As System.EventArgs)
        On Error Resume Next
        If (ProgettoCorrente Is Nothing) Then Exit Sub

        If pDemo Then MessaggioDEMO("") : Exit Sub
        ' Decreto and DecretoUltimoCalcolo are both overwritten here, so the original value must
        ' be kept to put both back once the calculation ends.
        Dim decretoSalvato As Integer = ProgettoCorrente.Decreto
        ProgettoCorrente.Decreto = archivi.clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        ProgettoCorrente.DecretoUltimoCalcolo = ProgettoCorrente.Decreto
        Select Case CType(sender, DevComponents.DotNetBar.ButtonItem).Tag
            Case "SCENARIO"
                CtrConfronta1.Calcola(ctrTabConfronta.E_COSA_CALCOLO.Scenario_selezionato, True, btnConfronta_Normalizza.Checked)

            Case "TUTTI"
                CtrConfronta1.Calcola(ctrTabConfronta.E_COSA_CALCOLO.Tutti_gli_scenari_Legge90, True, btnConfronta_Normalizza.Checked)

            Case "OGNI"
                CtrConfronta1.Calcola_TuttoDiagnosi(btnConfronta_Normalizza.Checked, True, False)
            Case "VAN"
                CtrConfronta1.Calcola_Val15459()
            Case "VAN_TUTTI"
                CtrConfronta1.Calcola_Val15459_Tutto()
            ' The normalisation flag is copied to both the diagnosis and the comparison control
            ' before comparing, so the two read the same setting.
            Case "QUADRO"
                Diagnosi.NormalizzaTemperature = btnConfronta_Normalizza.Checked
                CtrConfronta1.Normalizza = btnConfronta_Normalizza.Checked
                CtrConfronta1.Confronta()
        End Select

        ' Restoring both fields keeps later calculations from running under the forced decree.
        ProgettoCorrente.Decreto = decretoSalvato
        ProgettoCorrente.DecretoUltimoCalcolo = ProgettoCorrente.Decreto
        Focus()
    End Sub

    Private Sub btnConfronta_EsportaRelx_Click(sender As System.Object, e As System.EventArgs) Handles btnConfronta_EsportaRelx.Click
        On Error Resume Next
        ' Saving first means the export reads the current diagnosis rather than the last stored
        ' one.
        Diagnosi_Salva()
        formTrm.IO_EsportaInterventoPerDiagnosi(Me, True)
    End Sub

    Private Sub btnConfronta_Risultati_Click(sender As Object, e As System.EventArgs) Handles btnConfronta_Risultati.Click
        On Error Resume Next
        ' Without a selected scenario there is nothing to apply, so the user is warned and the
        ' handler stops.
        Dim scenario As Certificazione.Scenario = CtrConfronta1.ScenarioSelezionato
        If scenario Is Nothing Then
            MsgBox("Nessun intervento selezionato", MsgBoxStyle.Exclamation, My.Resources.Attenzione) : Exit Sub
        End If
        ' The scenario is applied to the working data only while the results dialog is open;
        ' RipristinaSDF afterwards puts back the state-of-fact data.
        Dim applica As New Certificazione.ScenarioDaApplicare(scenario, CtrConfronta1.GUID_Selezionata)
        applica.ApplicaScenario()

        ' The dialog receives the scenario GUID and the current normalisation setting, so its
        ' tables show the scenario rather than the state of fact.
        Using frm As New frmTabelleRisultati_2013(frmTabelleRisultati_2013.E_COSA.Involucro_H,
                                                  pEdificio,
                                                  ProgettoCorrente,
                                                  pFolderTemp,
                                                  True, True, scenario.GUID, pDiagnosi.NormalizzaTemperature)
            frm.TogliSchema()
            frm.ShowDialog()
        End Using

        ' This must run after the dialog closes, or the scenario's changes would stay in the
        ' working data.
        applica.RipristinaSDF()
    End Sub

    Private Sub btnConfronta_Stampa_Click(sender As Object, e As System.EventArgs) Handles btnConfronta_Stampa.Click
        ' The report reads the normalisation setting from the diagnosis, so it is synchronised
        ' with the toggle before printing.
        Diagnosi.NormalizzaTemperature = btnConfronta_Normalizza.Checked

        CtrConfronta1.RelazioneScenario()
    End Sub

    Private Sub btnConfronta_Stampa15459_Click(sender As Object, e As EventArgs) Handles btnConfronta_Stampa15459.Click
        CtrConfronta1.Val15459_Stampa()
    End Sub

    ''' <summary>
    ''' This handler and FineCalcoloDiagnosi bracket each diagnosis calculation in the comparison
    ''' control with the PRE and POST tailored setup.
    ''' </summary>
    Private Sub CtrConfronta1_InizioCalcoloDiagnosi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrConfronta1.InizioCalcoloDiagnosi
        SETTA_PRE_TAILORED_2013()
    End Sub

    Private Sub CtrConfronta1_FineCalcoloDiagnosi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrConfronta1.FineCalcoloDiagnosi
        SETTA_POST_TAILORED_2013()
    End Sub

    ''' <summary>
    ''' The calculation instance comes in ByRef and is configured with the form's ventilation,
    ''' internal gains, hot water, lighting and system data before the control uses it.
    ''' </summary>
    Private Sub CtrConfronta1_SettaDiagnosiTailored(ByRef istanza11300 As cl11300) Handles CtrConfronta1.SettaDiagnosiTailored
        SETTA_DIAGNOSI_TAILORED_2013(istanza11300, DIAGNOSI_Ventilazione_2013, DIAGNOSI_Qint_2013, DIAGNOSI_Qhw_2013, DIAGNOSI_ILL_2013, DIAGNOSI_Impianto)
    End Sub


#End Region


    ''' <summary>
    ''' Bi-hourly rates apply only to electricity bills; for other fuels the handler warns and
    ''' leaves without touching the rows or refreshing the tab.
    ''' </summary>
    Private Sub btnBollette_BiOraria_CheckedChanged(sender As Object, e As EventArgs) Handles btnBollette_BiOraria.CheckedChanged
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()

        If Not ctr Is Nothing Then
            If ctr.Bollette.Categoria <> TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
                MsgBox("La tariffa bioraria è disponibile solo per l'energia elettrica", MsgBoxStyle.Information, "Attenzione")
                Exit Sub
            End If
            ' The flag is set on the control and on every bill row, so rows already entered follow
            ' the new setting too.
            ctr.FasciaBiOraria = btnBollette_BiOraria.Checked

            For i As Integer = 0 To ctr.Bollette.Count - 1
                ctr.Bollette.Item(i).FasciaBiOraria = btnBollette_BiOraria.Checked
            Next
        End If

        Bollette_AggiornaTab()
    End Sub

    Private Sub btnBollette_Duplica_Click(sender As Object, e As EventArgs) Handles btnBollette_Duplica.Click
        On Error Resume Next
        ' Duplica, Elimina and Modifica act only when a bills control exists, but the tab is
        ' refreshed in every case.
        Dim ctr As ctrBollette = getOggettoBollette()
        If Not ctr Is Nothing Then ctr.Riga_Duplica()
        Bollette_AggiornaTab()
    End Sub

    Private Sub btnBollette_Elimina_Click(sender As Object, e As EventArgs) Handles btnBollette_Elimina.Click
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()
        If Not ctr Is Nothing Then ctr.Riga_Elimina()
        Bollette_AggiornaTab()
    End Sub

    Private Sub btnBollette_Esporta_Click(sender As Object, e As EventArgs) Handles btnBollette_Esporta.Click
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()
        If Not ctr Is Nothing Then ctr.Esporta()
    End Sub

    Private Sub btnBollette_Importa_Click(sender As Object, e As EventArgs) Handles btnBollette_Importa.Click
        On Error Resume Next

        Using frm As New frmImportaBolletta
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The bills control is fetched again for the import, so the import goes into
                ' whatever control is current when the dialog closes.
                If Not getOggettoBollette() Is Nothing Then
                    getOggettoBollette.Importa(frm.bollette)
                    Bollette_AggiornaTab()
                End If

            End If
        End Using

    End Sub

    Private Sub btnBollette_Modifica_Click(sender As Object, e As EventArgs) Handles btnBollette_Modifica.Click
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()
        If Not ctr Is Nothing Then ctr.Riga_Modifica()
        Bollette_AggiornaTab()
    End Sub

    Private Sub btnBollette_Nuova_Click(sender As Object, e As EventArgs) Handles btnBollette_Aggiungi.Click
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()
        ' ctr is passed on without a null check; under On Error Resume Next a failure inside
        ' Bollette_Bulk is skipped and the tab still refreshes.
        Bollette_Bulk(ctr)
        Bollette_AggiornaTab()
    End Sub

    Private Sub btnBollette_Stampa_Click(sender As Object, e As EventArgs) Handles btnBollette_Stampa.Click
        On Error Resume Next

        ' The print object loads the diagnosis by GUID, so it is saved first to include unsaved
        ' bills.
        Diagnosi_Salva()
        Dim sp = New clDiagnosiPerStampa("", pGUID_CERTIFICAZIONE, pFolderTemp, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI, False)
        sp.stampaSoloBollette()
    End Sub

    Private Sub btnBollette_Nuovo_Click(sender As Object, e As EventArgs) Handles btnBollette_Nuovo.Click
        On Error Resume Next
        Dim ctr As ctrBollette = getOggettoBollette()
        If ctr Is Nothing Then Exit Sub

        ' Confirmation is asked only when bills already exist; an empty list is reset without
        ' prompting.
        If ctr.HoBollette Then
            If MsgBox(My.Resources.Elimino_tutte_le_bollette_regi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        ctr.Nuovo()
        Bollette_AggiornaTab()
    End Sub

    Private Sub btnFirma_Nuovo_Click1(sender As Object, e As EventArgs) Handles btnFirma_Nuovo.Click
        On Error Resume Next
        ' Same pattern as the bills reset: the user confirms only if readings are already
        ' recorded.
        If ctrFirma1.HoLetture Then
            If MsgBox(My.Resources.Elimino_tutte_le_letture_regis, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If
        ctrFirma1.Nuovo()
    End Sub

    ''' <summary>
    ''' The ribbon button and the diagnosis control's own Calcola event both end in the same Calcola
    ''' routine.
    ''' </summary>
    Private Sub btnDiagnosi_Calcola_Click(sender As Object, e As EventArgs) Handles btnDiagnosi_Calcola.Click
        Calcola()
    End Sub

    Private Sub CtrDiagnosi1_Calcola(sender As Object, e As EventArgs) Handles CtrDiagnosi1.Calcola
        Calcola()
    End Sub

    Private Sub btnDiagnosi_EsportaXLS_Click(sender As Object, e As EventArgs) Handles btnDiagnosi_EsportaXLS.Click
        CtrDiagnosi1.Esporta_Grid()
    End Sub

    Private Sub btnDiagnosi_EsportaIFC_Click(sender As Object, e As EventArgs) Handles btnDiagnosi_EsportaIFC.Click
        ' The diagnosis is saved before the GUID is handed on, so whoever handles esportaIFC reads
        ' current data.
        Diagnosi_Salva()
        RaiseEvent esportaIFC(Me.pGUID_CERTIFICAZIONE)
    End Sub

    Private Sub btnDiagnosi_Combu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDiagnosi_Combu.Click
        On Error Resume Next
        Dim frm As New frmDiagnosi_Combustibili
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

        End If
    End Sub

    Private Sub cmbEI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEI.SelectedIndexChanged
        On Error Resume Next

        ' A Tag of "A" marks a selection change made by code, which must not trigger a save and
        ' reload.
        If CType(Me.cmbEI.Tag, String) = "A" Then Exit Sub
        ' The outgoing diagnosis is saved only if one was loaded, i.e. when the GUID is not empty.
        If pGUID_CERTIFICAZIONE <> "" Then Me.Diagnosi_Salva()
        ' The new GUID comes from the selected item's InfoAggiuntiva; it must be set before
        ' Diagnosi_Nuova and Diagnosi_Carica so they load the right diagnosis.
        pGUID_CERTIFICAZIONE = CType(Me.cmbEI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Me.Diagnosi_Nuova()
        Diagnosi_Carica()
        ' The UI scenario GUID is set after loading, because Diagnosi_Nuova creates a fresh
        ' pDiagnosi that would otherwise lose it.
        pDiagnosi.GUID_UIScenario = pGUID_CERTIFICAZIONE
        Me.Mostra()


    End Sub


#End Region

#Region "ZONE"

    Private Sub btnZone_Stampa_Click(sender As Object, e As EventArgs) Handles btnZone_Stampa.Click
        ' The zone control's edits are registered and saved before printing, because the print
        ' object reloads the diagnosis by GUID.
        CtrZone1.Registra()
        Diagnosi_Salva()

        Dim sp = New clDiagnosiPerStampa("", pGUID_CERTIFICAZIONE, pFolderTemp, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI, False)
        ' The print object gets the tailored envelope instance from the diagnosis control rather
        ' than recalculating it.
        sp.istanzaINVOLUCRO_SDF_TAILORED = CtrDiagnosi1.istanzaINVOLUCRO_SDF_TAILORED
        sp.stampaSoloZone()
    End Sub
#End Region

    Private Sub btnDiagnosi_Stampa_Click(sender As Object, e As EventArgs) Handles btnDiagnosi_Stampa.Click
        CtrDiagnosi1.Stampa_Grid()
    End Sub

    Private Sub btnManuale_Click(sender As Object, e As EventArgs) Handles btnManuale.Click
        Supporto.Supporto_LanciaManuale(Path.Combine(Programma.Folder_Manuale(), "Manuale_DIAGNOSI.pdf"))
    End Sub

    Private Sub btnVideoTutorial_Click(sender As Object, e As EventArgs) Handles btnVideoTutorial.Click
        On Error Resume Next
        Dim frm As New frmFilmato(frmFilmato.E_FILMATO.DIAGNOSI)
        frm.TopMost = True
        frm.Show()
    End Sub

    Private Sub btnStampa_Relazione_Click(sender As Object, e As EventArgs) Handles btnStampa_Relazione.Click
        Stampa()
    End Sub

    Private Sub btnStampa_Salva_Click(sender As Object, e As EventArgs) Handles btnStampa_Salva.Click
        CtrHOME_Stampa1.SalvaDocumento(CtrHOME_Stampa1.nomeFileCorrente)
    End Sub

    Private Sub btnStampa_Elimina_Click(sender As Object, e As EventArgs) Handles btnStampa_Elimina.Click
        CtrHOME_Stampa1.EliminaFileSelezionato()
    End Sub

    Private Sub btnStampa_Stampa_Click(sender As Object, e As EventArgs) Handles btnStampa_Stampa.Click
        CtrHOME_Stampa1.StampaDocumento()
    End Sub

    Private Sub btnStampa_Opzioni_Click(sender As Object, e As EventArgs) Handles btnStampa_Opzioni.Click
        On Error Resume Next
        Using frm As New frmOpzioniStampa_Diagnosi
            frm.ProgettoCorrente = pProgettoCorrente
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Both '.' (46) and ',' (44) are turned into the system decimal separator, so either key
        ' types a valid decimal.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then If Not e.KeyChar.ToString.Equals(Sep_Dec()) Then e.KeyChar = CChar(Sep_Dec())
    End Sub

    Private Sub frmMAIN_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Closing always tries to save; any error is ignored, so closing is never blocked.
        Diagnosi_Salva()
    End Sub

    Private Sub frmMAIN_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        ' DoEvents lets the form finish painting before the waiting worker starts.
        Application.DoEvents()
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    Private Sub frmDiagnosi_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Creating and loading the diagnosis runs off the UI thread; its completion sets finito,
        ' which releases BackgroundWorker2.
        Diagnosi_Nuova()
        Diagnosi_Carica()
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' This worker only loops until finito turns True, so its RunWorkerCompleted runs after the
        ' diagnosis has loaded.
        Do
            If finito Then Exit Sub
        Loop
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        finito = True
        Application.DoEvents()
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        On Error Resume Next
        ' Runs on the UI thread after loading: shows the data, then opens the Scenari tab when
        ' pVaiA15459 is set, otherwise the Zone tab.
        Me.Cursor = Cursors.WaitCursor
        Mostra()
        If pVaiA15459 Then
            TAB_Scenari.RaiseClick(eEventSource.Code)
        Else
            TAB_Zone.RaiseClick(eEventSource.Code)
        End If
        Application.DoEvents()
        Me.Cursor = Cursors.Default

        Dim avviso As Boolean
        Dim messaggio As String = ""
        ' A marker file in the temp folder makes the notice appear once: the first time it is
        ' missing it is created, and later openings skip the check.
        Dim fileAvviso As String = Path.Combine(pFolderTemp, "Diagnosi_AvvisoNorma.txt")
        If Not File.Exists(fileAvviso) Then
            ' Only IsLombardia projects get the notice; for the others the marker is still
            ' written, so the check is never repeated.
            If ProgettoCorrente.IsLombardia Then
                avviso = True
                messaggio = My.Resources.Attenzione_la_diagnosi_energet
            End If
            My.Computer.FileSystem.WriteAllText(fileAvviso, "1", False)
        End If

        If avviso Then
            Dim involucro As clSalvataggio_Involucro_2013 = ctrZone.getInvolucro()
            ' If the envelope or its heated-zone list is missing, the OrElse short-circuits;
            ' otherwise both exist and Count is safe. Either way, no heated zones means the state
            ' of fact has not been calculated yet.
            If Not (involucro IsNot Nothing AndAlso involucro.outINV_ZoneRiscaldate IsNot Nothing) OrElse involucro.outINV_ZoneRiscaldate.Count = 0 Then
                MsgBox(messaggio & vbCrLf & vbCrLf & "Avvio il calcolo dell'edificio secondo la norma naevlarix", MsgBoxStyle.Information, My.Resources.Attenzione)
                ' A progress control is docked over the whole form during the calculation and
                ' removed afterwards, and Mostra then shows the new results.
                ctrStatus1 = New ctrStepProgress
                ctrStatus1.Dock = DockStyle.Fill
                Me.Controls.Add(ctrStatus1)
                ctrStatus1.BringToFront()
                Application.DoEvents()
                Calcolo_2013_STATODIFATTO_90()
                ctrStatus1.Visible = False
                ctrStatus1 = Nothing
                Mostra()
            Else
                ' When results already exist, only the notice text is shown, and only if one was
                ' set.
                If messaggio <> "" Then
                    MsgBox(messaggio, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If
        End If
    End Sub

#Region "BOLLETTE"




    ''' <summary>
    ''' Adapter for event-style callers: casts the sender to the bills control and calls the
    ''' overload that takes it.
    ''' </summary>
    Private Sub Bollette_Bulk(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Dim ctr As ctrBollette = CType(sender, ctrBollette)
        Bollette_Bulk(ctr)
    End Sub


    Private Sub Bollette_ImportaExcel(sender As Object, e As System.EventArgs)
        ' Reuses the import button's handler by raising its click, so Excel import follows the
        ' same dialog path.
        btnBollette_Importa.RaiseClick()

    End Sub

#End Region

    Private Sub TAB_Bollette_Click(sender As Object, e As EventArgs) Handles TAB_Bollette.Click

    End Sub

    ''' <summary>
    ''' Attaches a rich tooltip with an image and footer through the shared SuperTooltip1 component.
    ''' </summary>
    Public Sub SetTooltip2(ByRef controllo As Object, header As String, body As String, footer As String, immagine As System.Drawing.Image)
        On Error Resume Next
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, controllo, header, body, immagine, footer, Nothing)
    End Sub

    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, text As String, icona As System.Drawing.Image, headerTip As String, bodyTip As String, Optional ImagePosition As DevComponents.DotNetBar.eImagePosition = DevComponents.DotNetBar.eImagePosition.Top)
        On Error Resume Next
        clStrumenti.InitButton(bottone, text, icona, ImagePosition)
        ' The plain tooltip text is cleared before the rich tooltip is attached.
        bottone.Tooltip = String.Empty
        Tooltip_CreaSuper(bottone, headerTip, bodyTip)
    End Sub

    ''' <summary>
    ''' Overload that uses the button text as the tooltip header.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, text As String, icona As System.Drawing.Image, bodyTip As String, Optional ImagePosition As DevComponents.DotNetBar.eImagePosition = DevComponents.DotNetBar.eImagePosition.Top)
        On Error Resume Next
        InitButton(bottone, text, icona, text, bodyTip, ImagePosition)
    End Sub

    Private Sub Tooltip_CreaSuper(ByRef controllo As System.ComponentModel.IComponent, header As String, body As String)
        On Error Resume Next
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, controllo, header, body, Nothing)
    End Sub

    Private Sub btnDiagnosi_Dettagli_Click(sender As Object, e As EventArgs) Handles btnDiagnosi_Dettagli.Click
        On Error Resume Next
        ' Blocked in the demo version. Otherwise the results dialog opens with no scenario GUID
        ' and normalisation off, so it shows the state of fact as entered.
        If VersioneDEMO Then MessaggioDEMO("") : Exit Sub
        Me.Cursor = Cursors.WaitCursor

        Using frm As New frmTabelleRisultati_2013(frmTabelleRisultati_2013.E_COSA.Involucro_H,
                                                  pEdificio,
                                                  ProgettoCorrente,
                                                  pFolderTemp,
                                                  True, False, "", False)

            frm.ShowDialog()
        End Using

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub btnConfronta_Normalizza_Click(sender As Object, e As EventArgs) Handles btnConfronta_Normalizza.Click
        On Error Resume Next
        ' The explanation appears only when normalisation is turned on, but the diagnosis flag is
        ' updated on every click.
        If btnConfronta_Normalizza.Checked Then
            Dim messaggio As String = "<b>Normalizzazione attivata</b>. Il calcolo dello stato di fatto e degli interventi di miglioramento energetico vengono eseguiti con i <b>dati climatici esterni convenzionali</b> secondo norma UNI 10349 e non con le temperature reali eventualmente indicate. Lo stato di fatto calcolato può differire dal calcolo eseguito nella calibrazione del modello"

            Dim msgBox As New frmMsgBox(frmMsgBox.E_MESSAGGIO.DIAGNOSI_NORMALIZZA, "Normalizzazione", messaggio) : msgBox.ShowDialog()
        End If
        pDiagnosi.NormalizzaTemperature = btnConfronta_Normalizza.Checked
    End Sub

    Private Sub btnStampa_3D_Click(sender As Object, e As EventArgs) Handles btnStampa_3D.Click
        On Error Resume Next
        Dim f As New IG.frmDiagnosi_3D
        f.Disegno3D = Disegno3D
        Dim r = f.ShowDialog()
    End Sub

    Private Sub ctrHOME_Stampa2_ChiediCompilazioneDocumento(sender As Object, e As EventArgs) Handles CtrHOME_Stampa1.ChiediCompilazioneDocumento

        On Error Resume Next
        Dim stampa As ctrHOME_Stampa.E_STAMPE
        ' The print kind comes either from a ribbon button's Tag or from the sender itself when it
        ' is the boxed enum value.
        If TypeOf sender Is DevComponents.DotNetBar.ButtonItem Then
            stampa = CType(sender.tag, Integer)
        Else
            stampa = CType(sender, Integer)
        End If

        Dim fileDaAprire As String = ""
        Select Case stampa
            Case ctrHOME_Stampa.E_STAMPE.PONTI_FEM
                Dim selezione As New frmStampa_SelezioneStrutture(True)
                If selezione.ShowDialog = DialogResult.OK Then
                    ' Bridges are printed only when the selection has a PONTE entry with at least
                    ' one structure.
                    If selezione.StrutturaDaStampare.ContainsKey(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) Then
                        If selezione.StrutturaDaStampare(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE).Count > 0 Then
                            Dim status As New frmStatus
                            status.AnnullaAbilitato = False
                            fileDaAprire = Path.Combine(clGlobal.folderTemp, "Relazione_ponte_termico complessiva.doc")
                            ' The combined report has a fixed name in the temp folder, so an older
                            ' copy is deleted first.
                            If File.Exists(fileDaAprire) Then
                                File.Delete(fileDaAprire)
                            End If

                            Dim PT As New Archivi.Elementi.clCollezionePontiTermici
                            ' The full bridge collection, ordered by ascending id, is loaded from
                            ' the project database and passed to the combined report with the
                            ' selected structures.
                            PT.RetrieveFromDB(clGlobal.File_DB, clCollezionePontiTermici.E_ORDINA_PONTI.id_asc, "", False, False, False)
                            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Stampa.StampaComplessiva(fileDaAprire, False, selezione.StrutturaDaStampare(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE), status, PT)
                            status.Dispose()
                        End If
                    End If
                End If
            Case ctrHOME_Stampa.E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI
                ' fileDaAprire is passed along with the event; the steps below open it only if it
                ' is not empty and the file exists.
                RaiseEvent richiediStampa(ctrHOME_Stampa.E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, fileDaAprire)
            Case ctrHOME_Stampa.E_STAMPE.DIAGNOSI
                Me.Stampa()

            Case ctrHOME_Stampa.E_STAMPE.SCHEDE_STRUTTURE

                fileDaAprire = clStampaStrutture.Stampa_Strutture_Tutte


            Case ctrHOME_Stampa.E_STAMPE.VERBALE_SOPRALLUOGO
            Case ctrHOME_Stampa.E_STAMPE.DETTAGLI_CALCOLO
        End Select
        ' The document list is reloaded after every request, so a newly created file appears
        ' before it is selected by name.
        CtrHOME_Stampa1.New_Load(clGlobal.prog.folderTemp, True, ProgettoCorrente.isDinamico)

        If fileDaAprire <> "" Then
            If File.Exists(fileDaAprire) Then
                CtrHOME_Stampa1.CaricaDocumento(fileDaAprire)
                CtrHOME_Stampa1.SelezionaDocumento((My.Computer.FileSystem.GetName(fileDaAprire)))
            End If
        End If
    End Sub

    Private Sub btnStampa_Modifica_CheckedChanged(sender As Object, e As EventArgs) Handles btnStampa_Modifica.CheckedChanged
        On Error Resume Next
        ' A Tag of "A" marks the programmatic uncheck below, so that change is ignored.
        If CType(btnStampa_Modifica.Tag, String) = "A" Then Exit Sub

        If Not btnStampa_Modifica.Checked Then
            If CtrHOME_Stampa1.Modificato Then
                ' The question asks whether to abandon the changes, so answering No saves the
                ' document instead.
                If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                    CtrHOME_Stampa1.SalvaDocumento(CtrHOME_Stampa1.nomeFileCorrente)
                End If
            End If
        Else
            If CtrHOME_Stampa1.TextControl1.Text = "" Then
                MsgBox("Nessun documento da modificare", MsgBoxStyle.Information, My.Resources.Attenzione)
                ' With no document loaded, edit mode is reverted under the "A" guard, so this
                ' handler does not run again for that change.
                btnStampa_Modifica.Tag = "A"
                btnStampa_Modifica.Checked = False
                btnStampa_Modifica.Tag = ""
                Exit Sub
            End If
        End If


        ' Saving is allowed only in edit mode, while export and report generation are disabled
        ' until editing ends.
        btnStampa_Salva.Enabled = btnStampa_Modifica.Checked
        CtrHOME_Stampa1.AttivaEdit(btnStampa_Modifica.Checked)
        Dim visible As Boolean = Not btnStampa_Modifica.Checked
        btnStampa_Esporta.Enabled = visible

        btnStampa_Relazione.Enabled = visible
    End Sub

    Private Sub ctrHOME_Stampa1_ChiediModificaDocumento(sender As Object, e As EventArgs) Handles CtrHOME_Stampa1.ChiediModificaDocumento
        On Error Resume Next
        ' Raising the button click sends the control's request through the same toggle and checks
        ' as a user click.
        btnStampa_Modifica.RaiseClick()
    End Sub


    Private Sub btnStampa_Compensi_Click(sender As Object, e As EventArgs)
        RaiseEvent avviaCompensi(sender, e)
    End Sub

    Private Sub btnStampa_Esporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Esporta_DOC.Click, btnStampa_Esporta_PDF.Click
        On Error Resume Next
        If CtrHOME_Stampa1.webViewVisibile Then
            Dim path As String = CtrHOME_Stampa1.WebView21.CoreWebView2.Source
            Dim Decoded = System.Web.HttpUtility.UrlDecode(path)
            path = Decoded.Replace("file:///", "")
            Dim save As New SaveFileDialog
            save.FileName = IO.Path.GetFileName(path)
            If save.ShowDialog = Windows.Forms.DialogResult.OK Then IO.File.Copy(path, save.FileName, True)
            Exit Sub

        End If
        Dim save2 As New SaveFileDialog

        Dim estensione As String = Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
        ' The PDF button is identified by reference, which switches the default extension to .pdf
        ' and later preselects the second filter.
        Dim aPDF As Boolean = sender Is btnStampa_Esporta_PDF
        If aPDF Then estensione = ".pdf"

        save2.FileName = "Esporta" & estensione
        save2.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        Dim filtro As String = ""
        filtro = "Documento compatibile con Word (*.xxx)|*.xxx|Documento PDF (*.pdf)|*.pdf"

        ' The "xxx" placeholder in the filter becomes docx or doc, following the same setting that
        ' decides the print format.
        If StampaConEstensioneDOCX() Then
            filtro = filtro.Replace("xxx", "docx")
        Else
            filtro = filtro.Replace("xxx", "doc")
        End If
        save2.Filter = filtro
        If aPDF Then save2.FilterIndex = 2
        If save2.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The text control's content is saved under the name chosen in the dialog.
            Strumenti.GestoreTxtControl.SalvaFile(CtrHOME_Stampa1.TextControl1, save2.FileName)
        End If
    End Sub


End Class
