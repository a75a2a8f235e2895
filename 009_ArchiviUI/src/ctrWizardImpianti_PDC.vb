Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Generatore
Imports TERMOLOG.Strumenti

Public Class ctrWizardImpianti_PDC

    ' Dichiaro l'evento che gestisce l'aggiornamento del generatore di calore o del combustibile
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

    'Dichiaro gli eventi che gestiscono l'apertura e la chiusura della variazione personalizzata dello SPOT
    Public Event mostraSpot()
    Public Event nascondiSpot()

    'Dichiarazione della variabile di uscita da non ripetere l'applicazione allo stesso comando
    Dim pEsci As Boolean

    'Questi oggetti li devono manipolare gli utilizzatori del controllo
    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Must be set by the caller before new_load, Registra or the zone buttons, which use it
    ''' without checking.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore ' Oggetto della classe generatore di calore

    'Oggetti privati
    Dim Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    Dim Accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo

    Sub new()
        InitializeComponent()

        If Me.DesignMode Then Exit Sub

        ' Runs before cmbServizi has a selection, so the filter sees index -1.
        EsponiGeneratori()

        EsponiAccumuli()

        clWizardImpianti_Helper.sistemaServizi(cmbServizi)
        clWizardImpianti_Helper.sistemaUI(cmbUI)

        'Toglie la voce del CENTRALIZZATO_ACS diventa inutile provvedere all'A.C.S. dato che l'impianto centralizzato provvede solo al riscaldamento
        'Se l'impianto è autonomo, entrambe le voci sono false e non c'è possibilità di scegliere il tipo di servizio
        If Not ClGlobal.edificio Is Nothing Then
            ' Applies only when exactly one of ACS and heating is centralized. When both or
            ' neither are, the list stays whole.
            If ClGlobal.edificio.CENTRALIZZATO_ACS Xor ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then cmbServizi.Items.Remove(2)
        End If

        clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)

        btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
        btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
        btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

        ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
        ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
        AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

    End Sub

    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        ' Clearing the items drops the current selection. The same index then means a different
        ' choice depending on cmbTACEN: centralized lists ComboItem8, 9 and 12, autonomous lists
        ' 9, 12 and 16. So the connection is always read through MappaUI with both combos, never
        ' from the cmbUI index alone.
        cmbUI.Items.Clear()
        If cmbTACEN.SelectedIndex = 0 Then
            ' ComboItem12 is shared by both lists, so its text is rewritten on every switch.
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange({ComboItem8, ComboItem9, ComboItem12})
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange({ComboItem9, ComboItem12, ComboItem16})
        End If
        cmbUI.EndUpdate()
        abilitaDisabilita()
    End Sub

    Private Sub cmbConAccumulo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        ' Picking "Con accumulo" selects the first storage unless one is already chosen, so
        ' Registra has one to save.
        If cmbConAccumulo.SelectedIndex = 1 Then
            If cmbAccumulo.SelectedIndex = -1 Then cmbAccumulo.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next

        ' Istanzio la finestra che mi permette di selezionare l'accumulo
        Dim FormArchivioSeleziona As New frmArchivio_Accumuli_Seleziona

        ' Mostro lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
        RaiseEvent mostraSpot()

        'Mostro la maschera che ho appena istanziato
        FormArchivioSeleziona.ShowDialog()

        ' Se è stato selezionato un accumulo sulla maschera
        If FormArchivioSeleziona.idSelezione <> 0 Then
            ' The list is reloaded so a storage just added in the archive can be found by its id.
            EsponiAccumuli()
            clWizardImpianti_Helper.trovaAccumuloInCombo(FormArchivioSeleziona.idSelezione, cmbAccumulo)
            ' Saves now, because no LostFocus follows the dialog.
            Registra()
        End If

        ' Nascondo lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
        RaiseEvent nascondiSpot()
        FormArchivioSeleziona.Dispose()
    End Sub

    Private Sub cmbConAccumulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next

        'Rimango in attesa di capire se viene premuto il pulsante di modifca o aggiunta
        Dim idGenDaModificare As Integer
        If sender Is ModificaToolStripMenuItem Then
            ' If no generator is selected, this line fails and On Error Resume Next skips it, so
            ' idGenDaModificare stays 0 and "Modifica" behaves like "Aggiungi".
            Dim tBruciatore As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            idGenDaModificare = tBruciatore.Item2   ' Leggo l'id dell'elemento
        End If

        RaiseEvent mostraSpot()

        ' The fourth argument is True for the water type and also when no type is chosen (-1).
        Using formArchivioPDC As New frmArchivio_PompaDiCalore(
            ClGlobal.folderTemp, idGenDaModificare, cmbServizi.SelectedIndex, cmbTipoGeneratore.SelectedIndex <= 0, clPompaDiCalore.E_FonteEnergia.a_Elettrica)

            ' Only on OK is the list reloaded and the saved id selected.
            If formArchivioPDC.ShowDialog = DialogResult.OK Then
                ' Il salvataggio in archivio è avvenuto con successo
                ' Ripeto leggendo gli elementi da database pescando tutti gli elementi salvati
                EsponiGeneratori()

                ' Trovo e seleziono quel brucatore che stavo cercando e, a cui ho assegnato l'ID per parametro
                clWizardImpianti_Helper.trovaGeneratoreInCombo(formArchivioPDC.idGen, cmbGeneratore)
                Registra()
            End If
        End Using

        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu at the lower-left corner of the button.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged,
        cmbBAtteria.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbTipoGeneratore.SelectedIndexChanged,
        cmbRicircolo.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged,
        cmbAccumulo.SelectedIndexChanged

        ' Type and services both filter the generator list, through fluid and service.
        If sender Is cmbTipoGeneratore OrElse sender Is cmbServizi Then
            'Sistemo i generatori sulle due combo tenendo conto del fuido convogliato
            EsponiGeneratori()
        End If
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Every field saves on leaving focus. Registra does nothing while pEsci is set or no generator
    ''' is selected.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles txtPotenzaPompe.LostFocus, cmbGeneratore.LostFocus, txtNumEmettitori.LostFocus,
        cmbBAtteria.LostFocus, cmbUI.LostFocus, cmbTipoGeneratore.LostFocus, txtRicircolo.LostFocus, txtVolume.LostFocus, cmbRicircolo.LostFocus,
        cmbRipartisci.LostFocus, txtNumCaldaie.LostFocus, cmbServizi.LostFocus, cmbTerminale.LostFocus, cmbConAccumulo.LostFocus, cmbAccumulo.LostFocus

        Registra()
    End Sub

    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles ArchivioToolStripMenuItem.Click, btnTerm.Click, btnUI.Click
        On Error Resume Next

        If sender Is ArchivioToolStripMenuItem Then
            ' Istanzio la finestra che mi permette di selezionare il generatore a cui sono connessi
            Dim FormArchivioSeleziona As New frmArchivio_Generatori_Seleziona

            ' Seleziono che voglio leggere le Caldaie Standard
            FormArchivioSeleziona.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE

            ' Seleziono che voglio leggere solo generatori adatti allo scambio di acqua
            ' a seconda del fluido di cui è possibile prelevare il calore in quel momento
            If fluidoPozzoCaldo() = Generatore.E_FLUIDO.Acqua Then
                FormArchivioSeleziona.CtrArchivio_Generatori_Seleziona1.acqua = True

            Else
                FormArchivioSeleziona.CtrArchivio_Generatori_Seleziona1.aria = True
            End If

            ' Mostro lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
            RaiseEvent mostraSpot()

            'Mostro la maschera che ho appena istanziato
            FormArchivioSeleziona.ShowDialog()

            ' Se è stato selezionato un generatore sulla maschera
            If FormArchivioSeleziona.idSelezione <> 0 Then

                EsponiGeneratori()

                clWizardImpianti_Helper.trovaGeneratoreInCombo(FormArchivioSeleziona.idSelezione, cmbGeneratore)
                ' After the reload the combo holds only generators matching the current fluid and
                ' service, so an id picked in the archive may not be found. In that case the
                ' selection stays -1 and Registra below returns False.
                If cmbGeneratore.SelectedIndex = -1 Then
                    ' Comunica che il generatore che è stato selezionato non può erogare i servizi richiesti
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If

                Registra()
            End If

            ' Nascondo lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
            RaiseEvent nascondiSpot()
            FormArchivioSeleziona.Dispose()

        Else
            ' Registra has to succeed first so that Terminali exists and matches Connessioni. With
            ' no generator selected the zone editor does not open.
            If Not Registra() Then Exit Sub

            ' Mostro lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
            RaiseEvent mostraSpot()

            ' The first argument picks terminal editing over unit editing. The last argument is
            ' True for autonomous plants.
            clWizardImpianti_Helper.UIModifica(sender Is btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni,
                            clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)

            ' Nascondo lo spot che riproduce il filmato introduttivo per l'inserimento dei dati
            RaiseEvent nascondiSpot()

        End If
    End Sub

    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtPotenzaPompe.KeyPress, txtRicircolo.KeyPress, txtVolume.KeyPress
        ' 46 is "." and 44 is ",". Either key is replaced by Programma.Sep_Dec, so with "," as the
        ' separator, typing "." enters ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Se il separatore decimale corrisponde al separatore delle migliaia allora impedisco la digitazione di
            ' quel carattere nella casella di testo. In questo modo sono sicuro che quella digitata dall'utente sia
            ' correttamente interpretabile.
            If e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) = False Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
        End If
        ' Handled set to True discards the key.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub txtRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles txtRicircolo.EnabledChanged
        Label11.Enabled = txtRicircolo.Enabled
        Label12.Enabled = txtRicircolo.Enabled
    End Sub

    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub

    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbRicircolo.EnabledChanged, cmbTerminale.EnabledChanged, cmbRipartisci.EnabledChanged
        Label8.Enabled = cmbTerminale.Enabled
        Label10.Enabled = cmbRicircolo.Enabled
        Label13.Enabled = cmbRipartisci.Enabled
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next

        'Pulisce la connessione
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex,
                                 generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        ' A mapping above 0 means a subset of units or zones, so the zone editor opens at once.
        ' Mixed terminals (index 4 or 5) need zones even when serving all units.
        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        ElseIf cmbTerminale.SelectedIndex >= 4 Then ' se i terminali associati ad una sola unità sono i collettori radianti allora vado ad associarli ad una sola zona
            btnUI_Click(btnUI, e)
        End If
        ' Run again so that Terminali and Connessioni match the choice made in the editor.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex,
                                 generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub

    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted
        'Pulisce la connessione
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex,
                                  generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        ' Mixed terminals (4 "Pannelli radianti e radiatori", 5 "Ventilconvettori e radiatori")
        ' need a zone for each kind.
        If cmbTerminale.SelectedIndex >= 4 Then
            btnUI_Click(btnTerm, e)
        End If
    End Sub

    Private Sub txtPotenzaPompe__EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Label1.Enabled = txtPotenzaPompe.Enabled
        Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbGeneratore.MouseWheel,
    cmbRipartisci.MouseWheel, cmbServizi.MouseWheel, cmbTerminale.MouseWheel,
    cmbUI.MouseWheel, cmbBAtteria.MouseWheel, cmbTACEN.MouseWheel, cmbRicircolo.MouseWheel,
    cmbInstallazione.MouseWheel, cmbAccumulo.MouseWheel, cmbConAccumulo.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' Loads the record into the controls while pEsci is True, so the change and LostFocus handlers
    ''' do not call Registra with half-loaded values. The order matters: type and services come
    ''' first because EsponiGeneratori filters by them, and the list must be filled before the saved
    ''' generator can be found.
    ''' </summary>
    Sub new_load()
        'Blocca la registrazione dei dati su tutti gli eventi
        pEsci = True
        cmbTipoGeneratore.SelectedIndex = IIf(generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua, 0, 1)

        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi

        EsponiGeneratori()

        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        ' Mapping is 0 = no battery, 1 = cascade, 2 = parallel. Registra reverses it, so index 0
        ' also stores PARALLELO, but with Batteria False.
        cmbBAtteria.SelectedIndex = IIf(Not generatoreDiCalore.Batteria, 0, IIf(generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, 1, 2))

        ' NumericUpDown rejects values below its Minimum of 1, so a stored numero of 0 raises an
        ' error here.
        txtNumCaldaie.Value = generatoreDiCalore.numero

        ' cmbTACEN must be set before cmbUI, because its SelectedIndexChanged handler clears and
        ' rebuilds the cmbUI items even while pEsci is True.
        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        chkValvole.Checked = generatoreDiCalore.termostatiche

        ' Same minimum of 1 as txtNumCaldaie.
        txtNumEmettitori.Value = generatoreDiCalore.numTerminali

        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione

        txtPotenzaPompe.Text = generatoreDiCalore.wpompe

        cmbRicircolo.SelectedIndex = IIf(generatoreDiCalore.ricircolo, 1, 0)

        txtRicircolo.Text = generatoreDiCalore.wricircolo

        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = generatoreDiCalore.volServito

        'Seleziona l'accumulo se esistente
        If generatoreDiCalore.idAccumulo > 0 Then
            cmbConAccumulo.SelectedIndex = 1
            ' Storage id restored from the record.
            clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        Else
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        End If

        'Sblocca la registrazione dei dati su tutti gli eventi
        pEsci = False

        ' A single pass with the loaded values, now that pEsci is cleared.
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Index 3 is "Raffrescamento". The combo is locked so the plant can only cool.
    ''' </summary>
    Sub soloMacchinaFrigorifera()
        ' Mi trovo a gestire l'ultimo impianto rimasto, utilizzo tutte le macchine o i generatori di calore rimasti
        ' e li posiziono in raffrescamento
        cmbServizi.SelectedIndex = 3

        ' Forzo l'utente a lasciare la selezione a "Raffrescamento" perchè non ci sono altri media a cui questa centrale 
        ' possa fornire i suoi servizi
        cmbServizi.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns False without touching the record while pEsci is set or no generator is selected.
    ''' Otherwise it writes every field and raises Aggiorna.
    ''' </summary>
    Function Registra() As Boolean
        ' Se è stata selezionata una pompa di calore
        If pEsci Then Return False
        If cmbGeneratore.SelectedItem Is Nothing Then Return False

        ' Imposto il campo 'Funzioni' degli elementi della classe in caso di pompa di calore
        ' Il sistema del generatore di calore viene invertito senza toccare la parte 
        ' relativa al servizio. Quest'ultima viene scelta sulle possibilità offerte lato utente
        generatoreDiCalore.Sistema = IIf(cmbTipoGeneratore.SelectedIndex = 0, clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua, clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria)

        ' Oggetto che conterrà la tupla da salvare
        Dim Genaratore As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        ' Tuple layout: Item1 text, Item2 archive id, Item5 useful power.
        generatoreDiCalore.idArchivio = Genaratore.Item2 ' Imposto la chiave primaria dell'oggetto brucatore
        generatoreDiCalore.Potenza = Genaratore.Item5   'potenza utile

        generatoreDiCalore.Text = Genaratore.Item1 ' campo cmbCalda
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC   ' campo tipo
        generatoreDiCalore.Descrizione = "PDC"  ' campo cmbDescrizione

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex

        generatoreDiCalore.Batteria = cmbBAtteria.SelectedIndex > 0
        ' Written even without a battery. Index 0 saves PARALLELO, and only Batteria tells them
        ' apart.
        generatoreDiCalore.funzionamento = IIf(cmbBAtteria.SelectedIndex = 1, clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO)
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.numero = txtNumCaldaie.Value
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)

        generatoreDiCalore.tipoTerminali = cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = chkValvole.Checked
        generatoreDiCalore.numTerminali = txtNumEmettitori.Value

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex
        ' A disabled field stores 0, so stale text is not kept. The same rule applies to
        ' recirculation and volume below.
        If txtPotenzaPompe.Enabled AndAlso IsNumeric(txtPotenzaPompe.Text) Then generatoreDiCalore.wpompe = txtPotenzaPompe.Text Else generatoreDiCalore.wpompe = 0

        generatoreDiCalore.ricircolo = cmbRicircolo.SelectedIndex = 1
        If generatoreDiCalore.ricircolo Then generatoreDiCalore.wricircolo = txtRicircolo.Text Else generatoreDiCalore.wricircolo = 0

        generatoreDiCalore.ripartito = cmbRipartisci.SelectedIndex = 1
        If generatoreDiCalore.ripartito AndAlso IsNumeric(txtVolume.Text) Then generatoreDiCalore.volServito = txtVolume.Text Else generatoreDiCalore.volServito = 0

        ' True for the air type (index 1).
        generatoreDiCalore.diretto = cmbTipoGeneratore.SelectedIndex = 1

        ' L'accumulo viene scritto solamente se abilitato e selezionato in maniera adeguata nell'Accumulo
        If cmbConAccumulo.Enabled AndAlso cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedItem IsNot Nothing Then
            ' For storage, Item4 is the volume and Item5 is kboll. Without storage all three
            ' fields are zeroed, so switching to air clears them.
            Dim Accumulo As Tuple(Of String, Integer, Integer, Integer, Single) = cmbAccumulo.SelectedItem

            generatoreDiCalore.idAccumulo = Accumulo.Item2
            generatoreDiCalore.kboll = Accumulo.Item5
            generatoreDiCalore.volAccumulo = Accumulo.Item4
        Else
            generatoreDiCalore.idAccumulo = 0
            generatoreDiCalore.kboll = 0
            generatoreDiCalore.volAccumulo = 0
        End If

        ' Inizializzo i campi per i terminali di generatore
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore()

        ' With no connections yet, they are built from the UI choice. Otherwise the existing
        ' connections are kept and the terminals are made to fit them.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            ' il numero delle connessioni è nullo
            ' allora vado a prenderlo dalle  UI relazionando gli UI che sono terminali
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex,
                                 generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            ' il numero delle connessioni è valido
            ' allora sono le connessioni che devono generare TERMINALI COERENTI
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' Recomputed on every save, because the temperatures depend on service and terminal.
        clWizardImpianti_Helper.getTemperatureMandataRitorno(cmbServizi.SelectedIndex, cmbTerminale.SelectedIndex, generatoreDiCalore)

        ' The sender is the record, not the control.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True
    End Function

    ''' <summary>
    ''' Checks run in order and the first failure returns False. The message is shown only when
    ''' avverti is True.
    ''' </summary>
    Function Controllo(avverti As Boolean) As Boolean
        Dim err As String = ""

        If generatoreDiCalore Is Nothing Then
            err = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            err = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbServizi) Then
            err = "Seleziona i servizi coperti dalla centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbTerminale) Then
            err = "Seleziona i terminali"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If


        If Not clWizardImpianti_Helper.controllaCombo(cmbGeneratore) Then
            err = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        If ClGlobal.prog.IsLombardia Then
            ' In Lombardia, parallel batteries (index 2) of more than one unit are rejected for
            ' heating and ACS (service 2).
            If cmbBAtteria.Enabled AndAlso cmbBAtteria.SelectedIndex = 2 AndAlso txtNumCaldaie.Value > 1 Then
                If cmbServizi.SelectedIndex = 2 Then
                    err = "Il motore CENED+2 ammette il calcolo di un solo generatore in caso di servizio combinato"
                    If avverti Then clWizardImpianti_Helper.Avverti(err)
                    Return False
                End If
            End If
        End If

        'Controllo la coerenza tra il tipo di pompa di calore scelta (aria o acqua) tipo generatore (pompa di calore)
        err = clWizardImpianti_Helper.ControllaServizi(cmbServizi.SelectedIndex)

        'Verifica se il tipo di PDC è corretto rispetto ai servizi forniti
        Dim bPDC As Boolean = cmbTipoGeneratore.SelectedIndex = 0
        ' Services 1, 2 and 5 include ACS.
        Dim bACS As Boolean = cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 Or cmbServizi.SelectedIndex = 5
        ' This message replaces any text returned by ControllaServizi.
        If Not bPDC AndAlso bACS Then
            err = "La tipologia di pompa di calore che hai scelto (" + cmbTipoGeneratore.Text + ") non può produrre l'acqua calda sanitaria"
        End If

        If err <> "" Then
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        'Condizione propria delle UI
        ' Se sono solo in raffrescamento allora il terminale deve essere fan coil o derivati
        If cmbServizi.SelectedIndex = 3 AndAlso (cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex >= 4) Then
            ' Cooling alone rejects radiators (0) and the mixed terminals (4, 5).
            err = "Il tipo di terminale Radiatore non è utilizzabile per il solo servizio di Raffrescamento"
            If avverti Then clWizardImpianti_Helper.Avverti(err)
            Return False
        End If

        If cmbRipartisci.Enabled AndAlso cmbRipartisci.SelectedIndex = 1 Then
            ' Empty or non-numeric text is read as 0, so it fails the check below.
            Dim vol As Single = If(IsNumeric(txtVolume.Text), CSng(txtVolume.Text), 0)
            If vol <= 0 Then
                err = "Il volume di ripartizione della centrale non è corretto."
                If avverti Then clWizardImpianti_Helper.Avverti(err)
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Changing SelectedIndex inside this method raises SelectedIndexChanged, which calls this
    ''' method again. It is skipped while pEsci is True, and errors are swallowed so the remaining
    ''' enables still run.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        If pEsci Then Exit Sub

        'Determino se il generatore è una pompa di calore invece di una normale caldaia  (se è una pompa di calore è selezionabile il numero di caldaie)
        Dim bPDC As Boolean = cmbTipoGeneratore.SelectedIndex = 0

        ' Se ho selezionato più di una caldaia in batteria abilito il numero di PDC
        Dim bBatteria As Boolean = cmbBAtteria.SelectedIndex > 0
        ' The unit count applies only to water units in a battery.
        txtNumCaldaie.Enabled = bBatteria And bPDC
        lblCaldaie.Enabled = bBatteria And bPDC

        ' A battery means at least two units, so 1 is raised to 2. Without a battery the count is
        ' reset to 1 further down.
        If (bBatteria And bPDC) AndAlso (txtNumCaldaie.Value = 1) Then txtNumCaldaie.Value = 2

        ' Per le pompe di calore è possibile selezionare solo un terminale di generatore per volta
        cmbUI.Enabled = ((cmbGeneratore.SelectedIndex <> -1) AndAlso (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1))
        btnUI.Enabled = ((cmbGeneratore.SelectedIndex <> -1) AndAlso (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1))
        ' With a single zone, the first connection choice is forced.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' Overrides the value just set: the button is enabled only when the connection maps above
        ' 0, meaning not "all units".
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0

        ' Nelle PDC solo se ho riscaldamento e raffrescamento posso gestire riscaldamento invernale possono essere gestiti
        ' i ventilconvettori e terminali derivati
        cmbTerminale.Enabled = cmbServizi.SelectedIndex <> 1 And bPDC

        ' Le valvole termostatiche si possono inserire solo con terminali a radiatori
        bBatteria = cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5
        ' bBatteria is reused here as a scratch flag. Thermostatic valves apply to the radiator
        ' terminals, indices 0, 4 and 5.
        chkValvole.Visible = bBatteria And cmbTerminale.Enabled And bPDC


        ' The emitter count is shown for indices 2, 3 and 5.
        bBatteria = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = bBatteria
        txtNumEmettitori.Visible = bBatteria

        ' For services 3 and 4 (cooling, heating and cooling), radiators (0) are swapped for
        ' radiant panels (1) on water units or fan-coils (2) on air units. For every other
        ' service, air units always get fan-coils.
        If cmbServizi.SelectedIndex > 2 And cmbServizi.SelectedIndex <= 4 Then
            If cmbTerminale.SelectedIndex = 0 Then
                If bPDC Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If
            End If
        Else
            If Not bPDC Then
                cmbTerminale.SelectedIndex = 2
            End If
        End If

        ' Heating, ACS and cooling also excludes the mixed terminals 4 and 5.
        If cmbServizi.SelectedIndex = 5 Then
            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5 Then
                If bPDC Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If
            End If
        End If

        ' Nel caso in cui sia selezionato un terminale del riscaldamento è richiesto l'inserimento della
        ' mappa delle zone.
        btnTerm.Enabled = cmbUI.Enabled And Not (cmbTerminale.SelectedIndex < 4)

        'Abilitazione ed eliminazione dell'accumulo: solo se il fluido caldo è l'acqua il generatore può scaldare un'accumulo
        cmbAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.Acqua And cmbConAccumulo.SelectedIndex = 1
        ' Only water units can heat a storage.
        cmbConAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.Acqua
        btnScegliAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.Acqua And cmbConAccumulo.SelectedIndex = 1
        'Se il generatore non può scaldare un accumulo, rimuove ogni traccia di accumulo
        If Not cmbConAccumulo.Enabled Then
            ' Storage is cleared whenever it is not allowed or "Senza accumulo" is chosen.
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
            'Se il generatore con accumulo non presenta alcun accumulo, rimuove ogni traccia di accumulo
        ElseIf cmbConAccumulo.SelectedIndex = 0 Then
            cmbAccumulo.SelectedIndex = -1
        End If

        'Abilitazione ed eliminazione della pompa di calore
        cmbBAtteria.Enabled = bPDC
        ' Air units never run in a battery.
        If bPDC = False Then cmbBAtteria.SelectedIndex = 0
        If cmbBAtteria.SelectedIndex = 0 Then txtNumCaldaie.Value = 1

        ' Non è possibile fornire ACS con generatori ad aria
        ComboItem31.Text = "ACS"
        ' The texts are reset on every pass so the " (non possibile)" suffix is never appended
        ' twice.
        ComboItem30.Text = "Riscaldamento e ACS"
        ComboItem15.Text = "Riscaldamento, ACS e raffrescamento"

        Dim bACS As Boolean
        If Not bPDC Then
            ComboItem31.Text &= " (non possibile)"
            ComboItem30.Text &= " (non possibile)"
            ComboItem15.Text &= " (non possibile)"

            ' ai generatori di calore standard non è possibile fornire ACS
            If cmbServizi.SelectedIndex = 1 Then
                ' Each ACS service falls back to the same set without ACS: 1 and 2 become 0, and 5
                ' becomes 4.
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 2 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 5 Then
                cmbServizi.SelectedIndex = 4
            End If
        End If

        ' Abilito o disabilito la potenza della pompa in funzione dell'utilizzo della pdc e del sistema idronico
        Select Case cmbServizi.SelectedIndex
            ' The pump power is asked only when every service in the selection is centralized in
            ' the building, and only for water units.
            Case 0 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_ACS And ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 3 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 4 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 5 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And ClGlobal.edificio.CENTRALIZZATO_ACS
        End Select
        bBatteria = bBatteria And bPDC

        txtPotenzaPompe.Enabled = bBatteria

        ' Services 3 and 4 also pass this test. For them the reset at the end of this method
        ' forces "No", because bACS stays False.
        cmbRicircolo.Enabled = (cmbServizi.SelectedIndex >= 1) AndAlso ClGlobal.edificio.CENTRALIZZATO_ACS

        txtRicircolo.Enabled = cmbRicircolo.Enabled AndAlso cmbRicircolo.SelectedIndex > 0

        ' Abilito o disabilito la ripartizione in funzione dell'utilizzo della pdc e del sistema idronico
        Select Case cmbServizi.SelectedIndex
            Case 0 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            ' bACS is set only for the services that include ACS: 1, 2 and 5.
            Case 1 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_ACS : bACS = True
            Case 2 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_ACS : bACS = True
            Case 3 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 4 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case 5 : bBatteria = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And ClGlobal.edificio.CENTRALIZZATO_ACS : bACS = True
        End Select
        bBatteria = bBatteria And bPDC

        cmbRipartisci.Enabled = bBatteria

        txtVolume.Enabled = bBatteria AndAlso cmbRipartisci.SelectedIndex > 0

        ' Without ACS, recirculation is forced to "No".
        If Not bACS Then cmbRicircolo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Reads the whole archive again on every call.
    ''' </summary>
    Private Sub EsponiGeneratori()
        'Legge i generatori di calore inseriti all'interno dell'archivio
        'In base al fluido vettore viene letto il tipo di pozzo caldo
        'in base al servizio viene consultato cosa viene fornito al vettore
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        'Riempie il combo con tutti i generatori in archivio scegliendo quali visualizzare (cerca acqua e aria.. acqua, cerca solo aria.. aria, cerca nulla.. solo pdc)
        clWizardImpianti_Helper.riempiComboGeneratori2(cmbGeneratore, Generatori, fluidoPozzoCaldo(), Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, cmbServizi.SelectedIndex, 0)
    End Sub

    ''' <summary>
    ''' Index 0 means water. Any other value, -1 included, means air.
    ''' </summary>
    Private Function fluidoPozzoCaldo() As Generatore.E_FLUIDO

        'Controlla se la selezione della pompa di calore viene fatta su pompe di calore aria-acqua
        'In tal caso si possono paragonare alle caldaie per quanto riguarda la possibilità di scaldare un'accumulo
        'In alternativa non rende possibile alcuna selezione con accumulo
        Return IIf(cmbTipoGeneratore.SelectedIndex = 0, Generatore.E_FLUIDO.Acqua, Generatore.E_FLUIDO.Aria)
    End Function

    Private Sub EsponiAccumuli()
        'Carica dal database gli accumuli
        Accumuli = clWizardImpianti_Helper.leggiAccumuliDaDB(True)
        'Riempie il combo con tutti gli accumuli in archivio
        clWizardImpianti_Helper.riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub
End Class
