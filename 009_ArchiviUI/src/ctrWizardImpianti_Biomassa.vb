' Wizard page that edits one biomass heat generator of a plant. It fills its combos from the
' generator and storage archives, enables or hides fields according to the current choices, and
' writes every choice back into generatoreDiCalore. new_load needs generatoreDiCalore to be set
' first; it copies the stored values into the controls while pEsci blocks the change handlers.
' After that, selection changes run abilitaDisabilita, and lost focus or committed selections run
' Registra, which raises Aggiorna. Controllo validates the choices and can warn the user, and
' modal dialogs are bracketed by mostraSpot and nascondiSpot.
Imports ArchiviUI.clWizardImpianti_Helper
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Generatore

Public Class ctrWizardImpianti_Biomassa
    ''' <summary>
    ''' Raised only by Registra, with the updated generatoreDiCalore as sender, after every
    ''' successful write-back.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised just before a modal archive or editor dialog opens; nascondiSpot is raised after it
    ''' closes.
    ''' </summary>
    Public Event mostraSpot()
    Public Event nascondiSpot()
    'Dichiarazione di variabili 
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore 'Caldaia che verrà gestita mediante questa schermata
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori  'Collezione in cui sono caricate tutte le caldaie della ditta scelta
    ''' <summary>
    ''' Storage archive read by EsponiAccumuli; its entries feed cmbAccumulo.
    ''' </summary>
    Private Accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo

    Public Sub New()
        ' Any error raised during setup is skipped and the next statement runs, so a failing step
        ' leaves the control partly initialised rather than failing construction.
        On Error Resume Next
        InitializeComponent()

        If Not DesignMode Then
            ' Fills the generator and storage combos straight from the archives before any saved
            ' values are loaded.
            EsponiGeneratori()
            EsponiAccumuli()

            sistemaServizi(cmbServizi)
            sistemaUI(cmbUI)
            ' The Xor is true when exactly one of hot water and heating is centralised in the
            ' building.
            If ClGlobal.edificio IsNot Nothing AndAlso (ClGlobal.edificio.centralizzato_ACS Xor ClGlobal.edificio.centralizzato_Riscaldamento) Then
                cmbServizi.Items.Remove(2)
            End If
            sistemaTooltip(ToolTip1, Me)
            btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16
        End If
    End Sub


    ''' <summary>
    ''' cmbTACEN decides which items cmbUI offers, so the same cmbUI index can mean different
    ''' choices; that is why MappaUI and deMappaUI always receive both combos.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged

        On Error Resume Next

        ' BeginUpdate/EndUpdate batch the clear-and-refill so the list is redrawn once.
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        If cmbTACEN.SelectedIndex = 0 Then
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange(New Object() {ComboItem8, ComboItem9, ComboItem12})
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange(New Object() {ComboItem9, ComboItem12, ComboItem16})
        End If
        cmbUI.EndUpdate()
        abilitaDisabilita()
    End Sub


    ''' <summary>
    ''' The generator list is filtered by the selected service, so it is rebuilt whenever the user
    ''' commits a new service.
    ''' </summary>
    Private Sub cmbServizi_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub


    Private Sub cmbUI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUI.GotFocus, cmbGeneratore.GotFocus
        ToolTip1.Hide(sender)
    End Sub


    Private Sub cmbUI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        ToolTip1.Hide(sender)
    End Sub


    ''' <summary>
    ''' Switching to "with storage" while no storage is selected preselects the first entry, so
    ''' Registra has an item to read.
    ''' </summary>
    Private Sub cmbConAccumulo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        If cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedIndex = -1 Then
            cmbAccumulo.SelectedIndex = 0
        End If
    End Sub


    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next
        Dim ML As New frmArchivio_Accumuli_Seleziona
        RaiseEvent mostraSpot()
        ML.ShowDialog()
        ' idSelezione is tested as a Boolean, so any nonzero id counts as a choice. The storage
        ' list is reloaded before the search so a record added inside the dialog can be found.
        If ML.idSelezione Then
            EsponiAccumuli()
            trovaAccumuloInCombo(ML.idSelezione, cmbAccumulo)
            Registra()
        End If
        RaiseEvent nascondiSpot()
        ML.Dispose()
    End Sub

    ''' <summary>
    ''' Any of these selection changes can alter which fields apply, so every one re-runs
    ''' abilitaDisabilita; during new_load it returns immediately because of pEsci.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmbRipartisci.SelectedIndexChanged, cmbRicircolo.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, _
        cmbGeneratore.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged, _
        cmbBAtteria.SelectedIndexChanged, cmbUI.SelectedIndexChanged, _
        cmbConAccumulo.SelectedIndexChanged, cmbAccumulo.SelectedIndexChanged
        abilitaDisabilita()
    End Sub


    ''' <summary>
    ''' Leaving any editable field commits the whole form through Registra, not only the field that
    ''' lost focus.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    cmbConAccumulo.LostFocus, cmbServizi.LostFocus, cmbGeneratore.LostFocus, _
        txtPotenzaPompe.LostFocus, txtVolume.LostFocus, txtNumEmettitori.LostFocus,
        txtNumCaldaie.LostFocus, txtRicircolo.LostFocus, _
        cmbTerminale.LostFocus, cmbUI.LostFocus, cmbRicircolo.LostFocus, _
        cmbBAtteria.LostFocus, cmbRipartisci.LostFocus,
        cmbAccumulo.LostFocus
        Registra()

    End Sub


    ''' <summary>
    ''' One handler serves three senders. The archive menu item picks a generator from the archive.
    ''' btnUI and btnTerm open the terminal and connection editor, where the first UIModifica
    ''' argument is true only for btnTerm.
    ''' </summary>
    Private Sub btnUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    btnUI.Click, ArchivioToolStripMenuItem.Click, btnTerm.Click
        On Error Resume Next
        If sender Is ArchivioToolStripMenuItem Then
            Dim fmlgen As New frmArchivio_Generatori_Seleziona
            ' The archive dialog is restricted to biomass generators with acqua set before it is
            ' shown.
            fmlgen.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
            fmlgen.CtrArchivio_Generatori_Seleziona1.acqua = True

            RaiseEvent mostraSpot()
            fmlgen.ShowDialog()
            If fmlgen.idSelezione Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(fmlgen.idSelezione, cmbGeneratore)
                ' The combo holds only generators matching the selected service. If the chosen id
                ' is not found, SelectedIndex stays -1 and the user is told the generator does not
                ' provide that service.
                If cmbGeneratore.SelectedIndex = -1 Then Avverti("Il generatore che hai scelto non eroga " + cmbServizi.Text + ". Selezionane uno adatto")

                Registra()
            End If
            RaiseEvent nascondiSpot()
            fmlgen.Dispose()
        Else
            ' The form is saved before the editor opens; if nothing can be saved (loading, or no
            ' generator selected), the editor is not shown.
            If Registra() = False Then Exit Sub
            RaiseEvent mostraSpot()
            UIModifica(sender Is btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If

    End Sub

    ''' <summary>
    ''' Both '.' (46) and ',' (44) are replaced with the program's decimal separator. The helper
    ''' then decides whether to reject the key, given the text already in the box.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtPotenzaPompe.KeyPress, txtRicircolo.KeyPress, txtVolume.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
            End If
        End If
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub cmbcmbGeneratore_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub


    Private Sub txtRicircolo_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRicircolo.EnabledChanged
        Label11.Enabled = txtRicircolo.Enabled
        Label12.Enabled = txtRicircolo.Enabled
    End Sub

    Private Sub txtVolume_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub

    ''' <summary>
    ''' Shared by three combos; every time it runs it refreshes all three labels from their combos,
    ''' whichever one raised the event.
    ''' </summary>
    Private Sub cmbRicircolo_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRicircolo.EnabledChanged, cmbTerminale.EnabledChanged, cmbRipartisci.EnabledChanged
        Label8.Enabled = cmbTerminale.Enabled
        Label10.Enabled = cmbRicircolo.Enabled
        Label13.Enabled = cmbRipartisci.Enabled
    End Sub

    ''' <summary>
    ''' Terminals and connections are reconciled with the new connection choice, then the editor
    ''' opens when the choice maps to a value above zero or the terminal index is 4 or higher. They
    ''' are reconciled again afterwards to cover edits made in the editor.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        Else
            If cmbTerminale.SelectedIndex >= 4 Then
                btnUI_Click(btnUI, e)
            End If
        End If
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub
    Private Sub cmbTerminale_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTerminale.SelectionChangeCommitted

        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If cmbTerminale.SelectedIndex >= 4 Then
            ' Terminal types from index 4 up open the editor through the btnTerm path, so
            ' UIModifica receives true as its first argument.
            btnUI_Click(btnTerm, e)
        End If
    End Sub

    Private Sub txtPotenzaPompe__EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Label1.Enabled = txtPotenzaPompe.Enabled
        Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub

    Private Sub cmbUI_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbUI.MouseWheel, cmbTerminale.MouseWheel, cmbTACEN.MouseWheel, cmbBAtteria.MouseWheel, cmbRipartisci.MouseWheel, cmbRicircolo.MouseWheel, cmbGeneratore.MouseWheel, cmbInstallazione.MouseWheel, cmbServizi.MouseWheel
        EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' Modifica edits the generator currently in the combo; Aggiungi leaves idGen at 0, which the
    ''' editor form receives as a new record.
    ''' </summary>
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim idGen As Integer
        If sender Is ModificaToolStripMenuItem Then
            ' Generator items are tuples: Item1 text, Item2 archive id, Item3 flag, Item4 and
            ' Item5 numeric values; only the id is needed here.
            Dim tuGen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            idGen = tuGen.Item2
        End If
        RaiseEvent mostraSpot()
        Using ML = New frmSingoloGeneratore(ClGlobal.folderTemp, idGen)
            ' A new record gets preset selections in the editor's combos before it is shown.
            If idGen = 0 Then
                ML.cmbSistemaGenerazione.SelectedIndex = 3
                ML.cmbUtilizzo.SelectedIndex = 0
                ML.cmbPosizione.SelectedIndex = 0
                ML.cmbInstallazione.SelectedIndex = 0
                ML.cmbFunzionamento.SelectedIndex = 0
                ML.cmbBruciatore.SelectedIndex = 0
                ML.cmbTipoBiomassa2.SelectedIndex = 0
                ML.cmbIsolamentoInvolucro.SelectedIndex = 0

            End If

            ' Only an OK result reloads the list and selects the saved generator by the id the
            ' editor reports.
            If ML.ShowDialog() = Windows.Forms.DialogResult.OK Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(ML.idGen, cmbGeneratore)
                Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' PointToScreen(0, Height) is the button's bottom-left corner, so the menu drops down just
        ' below the button.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New System.Drawing.Point(0, Me.btnScegliGen.Height)))
    End Sub

    Public Sub new_load()
        pEsci = True
        ' The service goes in first because EsponiGeneratori filters the generator list by
        ' cmbServizi.SelectedIndex; a later setting would search for the saved id in the wrong
        ' list.
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        EsponiGeneratori()
        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        ' Maps back what Registra stores: no battery gives 0, a cascade battery 1, any other
        ' battery 2. For example Batteria True with PARALLELO gives index 2.
        cmbBAtteria.SelectedIndex = IIf(Not generatoreDiCalore.Batteria, 0, IIf(generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, 1, 2))
        txtNumCaldaie.Value = generatoreDiCalore.numero
        ' cmbTACEN is set before cmbUI because its SelectedIndexChanged rebuilds the cmbUI items;
        ' deMappaUI then turns the stored connection into an index of that rebuilt list.
        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        chkValvole.Checked = generatoreDiCalore.termostatiche
        txtNumEmettitori.Value = generatoreDiCalore.numTerminali
        txtPotenzaPompe.Text = generatoreDiCalore.wpompe
        cmbRicircolo.SelectedIndex = IIf(generatoreDiCalore.ricircolo, 1, 0)
        txtRicircolo.Text = generatoreDiCalore.wricircolo
        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = generatoreDiCalore.volServito
        ' An archive id above zero means a storage unit was chosen; otherwise both storage combos
        ' are reset.
        If generatoreDiCalore.idAccumulo > 0 Then
            cmbConAccumulo.SelectedIndex = 1
            trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        Else
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1

        End If
        ' The flag is cleared before abilitaDisabilita so the final enable and visibility pass
        ' actually runs on the loaded values.
        pEsci = False
        abilitaDisabilita()
    End Sub


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, returning False. The message is
    ''' shown only when avverti is True, so callers can test silently.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean

        Dim frase As String = ""
        If generatoreDiCalore Is Nothing Then
            frase = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If
        If controllaCombo(cmbUI) = False Then
            frase = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If
        If controllaCombo(cmbServizi) = False Then
            frase = "Seleziona i servizi coperti dalla centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If
        If controllaCombo(cmbTerminale) = False Then
            frase = "Seleziona i terminali"
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If
        If controllaCombo(cmbGeneratore) = False Then
            frase = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If
        frase = ControllaServizi(cmbServizi.SelectedIndex)
        If frase <> "" Then
            If avverti Then clWizardImpianti_Helper.Avverti(frase)
            Return False
        End If


        ' The volume is checked only when ripartition applies. A text that does not parse leaves
        ' volume at 0, which fails the check like a non-positive value.
        If cmbRipartisci.Enabled AndAlso cmbRipartisci.SelectedIndex = 1 Then
            Dim volume As Single
            Single.TryParse(txtVolume.Text, volume)

            If volume <= 0 Then
                frase = "Il volume di ripartizione della centrale non è corretto."
                If avverti Then clWizardImpianti_Helper.Avverti(frase)
                Return False
            End If
        End If
        ' For the Lombardia calculation, a battery at index 2 with more than one boiler is
        ' rejected when the combined service (index 2) is selected.
        If ClGlobal.prog.IsLombardia Then
            If cmbBAtteria.Enabled AndAlso cmbBAtteria.SelectedIndex = 2 AndAlso
                txtNumCaldaie.Value > 1 AndAlso cmbServizi.SelectedIndex = 2 Then
                frase = "Il motore CENED+2 ammette il calcolo di un solo generatore in caso di servizio combinato"
                If avverti Then clWizardImpianti_Helper.Avverti(frase)
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies every control into generatoreDiCalore and returns True, or returns False without
    ''' changes while pEsci is set or no generator is selected.
    ''' </summary>
    Public Function Registra() As Boolean
        If pEsci OrElse cmbGeneratore.SelectedItem Is Nothing Then Return False
        Dim tuGen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        generatoreDiCalore.idArchivio = tuGen.Item2
        generatoreDiCalore.Potenza = tuGen.Item5
        generatoreDiCalore.Text = tuGen.Item1

        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Biomassa
        ' Item3 equal to 1 gives "a condensazione", any other value "standard".
        generatoreDiCalore.Descrizione = "Biomassa " & IIf(tuGen.Item3 = 1, "a condensazione", "standard")

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex 'E' il servizio scelto
        generatoreDiCalore.Batteria = cmbBAtteria.SelectedIndex > 0
        ' Index 1 means cascade; every other index, including 0 with no battery, stores PARALLELO,
        ' and Batteria alone tells whether a battery exists.
        generatoreDiCalore.funzionamento = IIf(cmbBAtteria.SelectedIndex = 1, clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO)
        generatoreDiCalore.numero = txtNumCaldaie.Value
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)
        generatoreDiCalore.tipoTerminali = cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = chkValvole.Checked
        generatoreDiCalore.numTerminali = txtNumEmettitori.Value
        ' Values of disabled or unused fields are stored as 0 rather than kept, so stale numbers
        ' never reach the generator.
        If txtPotenzaPompe.Enabled Then
            generatoreDiCalore.wpompe = leggiNumero(txtPotenzaPompe.Text)
        Else
            generatoreDiCalore.wpompe = 0
        End If

        generatoreDiCalore.ricircolo = cmbRicircolo.SelectedIndex = 1
        If generatoreDiCalore.ricircolo Then
            generatoreDiCalore.wricircolo = leggiNumero(txtRicircolo.Text)
        Else
            generatoreDiCalore.wricircolo = 0
        End If

        generatoreDiCalore.ripartito = cmbRipartisci.SelectedIndex = 1
        If generatoreDiCalore.ripartito Then
            generatoreDiCalore.volServito = leggiNumero(txtVolume.Text)
        Else
            generatoreDiCalore.volServito = 0
        End If

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex

        ' Storage items use the same tuple shape: Item2 id, Item5 stored as kboll, Item4 stored as
        ' volAccumulo.
        If cmbConAccumulo.Enabled AndAlso cmbConAccumulo.SelectedIndex = 1 AndAlso
        cmbAccumulo.SelectedItem IsNot Nothing Then
            tuGen = cmbAccumulo.SelectedItem
            generatoreDiCalore.idAccumulo = tuGen.Item2
            generatoreDiCalore.kboll = tuGen.Item5
            generatoreDiCalore.volAccumulo = tuGen.Item4
        Else
            generatoreDiCalore.idAccumulo = 0
            generatoreDiCalore.kboll = 0
            generatoreDiCalore.volAccumulo = 0
        End If

        ' With no connections yet, terminals are rebuilt from the current connection choice;
        ' otherwise the existing terminals are checked against the terminal type and the
        ' connections.
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' Temperatures are recomputed last, from the final service and terminal choices.
        getTemperatureMandataRitorno(cmbServizi.SelectedIndex, cmbTerminale.SelectedIndex, generatoreDiCalore)

        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True
    End Function


    ''' <summary>
    ''' Recomputes enabled and visible states from the current selections; does nothing during
    ''' new_load.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim v As Boolean = cmbBAtteria.SelectedIndex > 0
        txtNumCaldaie.Enabled = v
        lblCaldaie.Enabled = v
        ' With a battery the boiler count is raised to at least 2, and without one it is forced to
        ' 1. For example switching from index 0 to 1 turns a count of 1 into 2.
        If v And txtNumCaldaie.Value = 1 Then
            txtNumCaldaie.Value = 2
        End If
        If cmbBAtteria.SelectedIndex = 0 Then
            txtNumCaldaie.Value = 1
        End If


        Dim genScelto As Boolean = cmbGeneratore.SelectedIndex <> -1

        cmbTACEN.Enabled = genScelto
        ' Connection choices matter only with more than one zone; with a single zone cmbUI is
        ' disabled and forced to its first item.
        cmbUI.Enabled = genScelto AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = genScelto AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' Overrides the earlier assignment: the button also needs a connection that maps to a
        ' value above zero.
        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0
        cmbBAtteria.Enabled = genScelto

        cmbRipartisci.Enabled = genScelto
        cmbInstallazione.Enabled = genScelto
        ' Terminals are disabled for service index 1 and until a connection is chosen.
        cmbTerminale.Enabled = genScelto AndAlso cmbServizi.SelectedIndex <> 1 AndAlso cmbUI.SelectedIndex >= 0
        v = cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5
        v = v And cmbTerminale.Enabled
        chkValvole.Visible = v

        v = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = v
        txtNumEmettitori.Visible = v


        ' Storage follows cmbConAccumulo; when storage is off or unavailable the storage selection
        ' is cleared so Registra stores no storage.
        cmbAccumulo.Enabled = cmbConAccumulo.SelectedIndex = 1 And genScelto

        cmbConAccumulo.Enabled = genScelto
        btnScegliAccumulo.Enabled = cmbConAccumulo.SelectedIndex = 1
        If cmbConAccumulo.Enabled = False Then
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        Else

            If cmbConAccumulo.SelectedIndex = 0 Then cmbAccumulo.SelectedIndex = -1

        End If

        ' Pump power applies only when the selected service is centralised: heating for 0, hot
        ' water for 1, both for 2.
        Select Case cmbServizi.SelectedIndex
            Case 0
                v = ClGlobal.edificio.centralizzato_Riscaldamento
            Case 1
                v = ClGlobal.edificio.centralizzato_ACS
            Case 2
                v = ClGlobal.edificio.centralizzato_ACS And ClGlobal.edificio.centralizzato_Riscaldamento
        End Select
        txtPotenzaPompe.Enabled = v

        btnTerm.Enabled = cmbUI.Enabled AndAlso cmbTerminale.SelectedIndex >= 4


        ' Recirculation applies to services from index 1 up when hot water is centralised, and its
        ' power field only when recirculation is switched on.
        cmbRicircolo.Enabled = cmbServizi.SelectedIndex >= 1 AndAlso ClGlobal.edificio.centralizzato_ACS
        txtRicircolo.Enabled = cmbRicircolo.Enabled AndAlso cmbRicircolo.SelectedIndex > 0

        Select Case cmbServizi.SelectedIndex
            Case 0
                v = ClGlobal.edificio.centralizzato_Riscaldamento
            Case 1
                v = ClGlobal.edificio.centralizzato_ACS
            Case 2
                v = ClGlobal.edificio.centralizzato_Riscaldamento And ClGlobal.edificio.centralizzato_ACS
        End Select
        v = v And genScelto
        ' Overrides the earlier genScelto-only setting: ripartition also needs the selected
        ' service to be centralised.
        cmbRipartisci.Enabled = v
        txtVolume.Enabled = v AndAlso cmbRipartisci.SelectedIndex > 0

    End Sub

    ''' <summary>
    ''' Reloads the generator archive and fills cmbGeneratore with water-fluid biomass generators
    ''' matching the selected service.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Generatori = leggiGeneratoriDaDB(True)
        riempiComboGeneratori2(cmbGeneratore, Generatori, E_FLUIDO.acqua, E_SISTEMA_GENERAZIONE.BIOMASSA, cmbServizi.SelectedIndex, 0)

    End Sub


    ''' <summary>
    ''' Double.TryParse uses the current culture and leaves 0 when the text does not parse, so empty
    ''' or invalid input is stored as 0.
    ''' </summary>
    Private Function leggiNumero(ByVal testo As String) As Double
        Dim n As Double
        Double.TryParse(testo, n)
        Return n
    End Function

    ''' <summary>
    ''' Reloads the storage archive and refills cmbAccumulo; called at construction and after a
    ''' storage is picked from the archive.
    ''' </summary>
    Private Sub EsponiAccumuli()
        Accumuli = leggiAccumuliDaDB(True)
        riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub

End Class
