''' <summary>
''' A WinForms control for the wizard step that sets up a hot-air generator: it lists archive
''' generators in cmbGeneratore, loads the stored choices of generatoreDiCalore into its combos
''' through new_load, and writes them back in Registra, which then raises Aggiorna. The handlers for
''' selection changes, focus loss and dialogs all call Registra, while pEsci blocks it while
''' new_load is filling the controls. Before and after each modal dialog it raises mostraSpot and
''' nascondiSpot. generatoreDiCalore and impianto must be set before new_load or the handlers run,
''' since most methods read them without checks.
''' </summary>
Public Class ctrWizardImpianti_AriaCalda

    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Event mostraSpot()
    Public Event nascondiSpot()
    ''' <summary>
    ''' Set only during new_load, so the change events fired by its own assignments do not make
    ''' Registra overwrite generatoreDiCalore with half-loaded values.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    Public Sub New()
        InitializeComponent()
        If Me.DesignMode Then Exit Sub ' esce se siamo nel designer
        clWizardImpianti_Helper.sistemaUI(Me.cmbUI)
        ' The combo is filled here so that new_load can later find the stored archive id in it.
        EsponiGeneratori()
        clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
        Me.btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
        Me.ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
        Me.ModificaToolStripMenuItem.Image = My.Resources.modifica_16
        Me.AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
    End Sub
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        Me.cmbUI.BeginUpdate()
        ' Clearing the items also drops the cmbUI selection, so the user (or new_load) must pick a
        ' connection again after the plant type changes.
        Me.cmbUI.Items.Clear()
        ' The two item lists differ, and MappaUI reads the connection from both combos, so the
        ' item order here decides the stored connection value.
        If Me.cmbTACEN.SelectedIndex = 0 Then
            Me.ComboItem12.Text = "Serve un gruppo di unità o zone"
            Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12})
        Else
            Me.ComboItem12.Text = "Serve un gruppo di zone"
            Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        End If
        Me.cmbUI.EndUpdate()
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbInstallazione.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbUI.LostFocus, cmbGeneratore.LostFocus, cmbInstallazione.LostFocus, cmbRipartisci.LostFocus
        Registra()
    End Sub
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next
        ' btnScegliGen's own Click goes to btnTrePuntini_Click, so this branch runs for the
        ' archive menu item, and the other branch runs for btnUI and for the direct call from
        ' cmbUI_SelectionChangeCommitted.
        If sender Is Me.btnScegliGen OrElse sender Is Me.ArchivioToolStripMenuItem Then

            Dim frmSeleziona As New frmArchivio_Generatori_Seleziona()
            frmSeleziona.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.ARIACALDA
            frmSeleziona.CtrArchivio_Generatori_Seleziona1.aria = True
            RaiseEvent mostraSpot()
            frmSeleziona.ShowDialog()

            ' The selection id is the condition, so a zero id counts as no choice and leaves the
            ' combo untouched.
            If frmSeleziona.idSelezione Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frmSeleziona.idSelezione, Me.cmbGeneratore)
                ' If the chosen id is not among the combo's entries, the selection stays at -1 and
                ' the user is warned, but Registra still runs and then returns False.
                If Me.cmbGeneratore.SelectedIndex = -1 Then clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga Riscaldamento. Selezionane uno adatto")
                Registra()
            End If

            RaiseEvent nascondiSpot()
            frmSeleziona.Dispose()
        Else

            ' Registra must succeed first, because it creates Terminali when missing and stores
            ' the current connection before the terminal editor uses them.
            If Not Registra() Then Exit Sub
            RaiseEvent mostraSpot()
            clWizardImpianti_Helper.UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If

    End Sub

    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtVolume.KeyPress
        ' valida i caratteri 
        ' allowed chars
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec   ' considera sia 44 che 46 come separatore decimale
        End If

        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))

    End Sub

    Private Sub cmbGeneratore_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next

        ' Terminals are aligned with the new connection, edited through btnUI_Click when MappaUI
        ' gives a value above 0, and aligned again to take in the user's edits.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then btnUI_Click(btnUI, e)

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim id As Integer
        Dim selezione As Tuple(Of String, Integer, Integer, Integer, Single)

        ' For Aggiungi, id stays 0 and the form opens for a new generator. If nothing is selected
        ' for Modifica, the failing Item2 read is skipped and id also stays 0.
        If sender Is ModificaToolStripMenuItem Then
            selezione = cmbGeneratore.SelectedItem
            id = selezione.Item2
        End If

        RaiseEvent mostraSpot()
        Dim frmGeneratore As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.ariacalda, id)
        If frmGeneratore.ShowDialog = DialogResult.OK Then
            EsponiGeneratori()
            clWizardImpianti_Helper.trovaGeneratoreInCombo(frmGeneratore.id, cmbGeneratore)
            Registra()
        End If
        frmGeneratore.Dispose()
        RaiseEvent nascondiSpot()

    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu at the button's lower-left corner, just below it.
        Me.ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub
    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbUI.MouseWheel, cmbInstallazione.MouseWheel, cmbGeneratore.MouseWheel, cmbRipartisci.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub
    Public Sub new_load()
        pEsci = True
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, Me.cmbGeneratore)
        ' cmbTACEN is set before cmbUI because its handler rebuilds cmbUI's list, and deMappaUI
        ' needs that list to turn the stored connection into an index.
        Me.cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        Me.cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(Me.cmbTACEN, generatoreDiCalore.connessione)
        Me.cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        ' ripartito true maps to index 1 and false to index 0, the same mapping Registra reads
        ' back.
        Me.cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        Me.txtVolume.Text = generatoreDiCalore.volServito
        pEsci = False
        ' Runs after pEsci is cleared, so that forcing the first cmbUI item for a single zone can
        ' persist.
        abilitaDisabilita()
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        ' Returns False while loading, or when no generator is chosen, so nothing is written and
        ' the btnUI branch stops.
        If pEsci Then Return False
        If Me.cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.CaldaiaAria
        ' Combo items are tuples: Item1 is the shown name, Item2 the archive id and Item5 the
        ' power.
        Dim selezione As Tuple(Of String, Integer, Integer, Integer, Single) = Me.cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = selezione.Item2
        generatoreDiCalore.Potenza = selezione.Item5
        generatoreDiCalore.Text = selezione.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
        generatoreDiCalore.Descrizione = "Aria calda"

        ' The index is cast straight to the enum, so the order of cmbTACEN's items must follow
        ' E_TIPO_IMPIANTO.
        generatoreDiCalore.tipoimpianto = CType(Me.cmbTACEN.SelectedIndex, clWizardImpianti_Generatore.E_TIPO_IMPIANTO)

        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H
        generatoreDiCalore.ripartito = (Me.cmbRipartisci.SelectedIndex = 1)
        ' The volume is kept only when the plant is split. Otherwise it is reset to 0, whatever
        ' the text box holds.
        If generatoreDiCalore.ripartito Then
            generatoreDiCalore.volServito = Me.txtVolume.Text
        Else
            generatoreDiCalore.volServito = 0
        End If
        generatoreDiCalore.installazione = Me.cmbInstallazione.SelectedIndex
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numTerminali = 1
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI)

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        ' With no connections yet, the terminals are built from the current connection. Otherwise
        ' the existing terminals are checked against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni) ' fa 0 per forza, dato che è un generatore di tutte le zone

        End If


        ' The sender is the generator object, not the control.
        RaiseEvent Aggiorna(Me.generatoreDiCalore, New EventArgs)
        Return True
    End Function

    Public Function Controllo(avvisa As Boolean) As Boolean

        Dim msg As String = ""

        ' Checks run in order (generator, volume, connection), and the first failure gives the
        ' only message. With split chosen and volume "0", the message is the volume error.
        If generatoreDiCalore Is Nothing OrElse Me.cmbGeneratore.SelectedIndex = -1 Then msg = "Seleziona il generatore"
        If msg = "" Then
            Dim vol As Single
            ' The volume is checked only when splitting is enabled and set to index 1. TryParse
            ' uses the current culture's decimal separator.
            If Me.cmbRipartisci.Enabled AndAlso Me.cmbRipartisci.SelectedIndex = 1 Then
                If Not Single.TryParse(Me.txtVolume.Text, vol) OrElse vol <= 0 Then msg = "Il volume di ripartizione della centrale non è corretto."
            End If
        End If
        If msg = "" AndAlso (Not (clWizardImpianti_Helper.controllaCombo(Me.cmbUI))) Then msg = "Seleziona a chi è collegata la centrale"

        If msg <> "" AndAlso avvisa Then clWizardImpianti_Helper.Avverti(msg)
        Return msg = ""
    End Function
    Private Sub abilitaDisabilita()
        On Error Resume Next

        ' Every other control depends on a generator being chosen.
        Dim abilita As Boolean = (Me.cmbGeneratore.SelectedIndex <> -1)


        Me.cmbTACEN.Enabled = abilita AndAlso Not impianto.perAPESmart

        Me.cmbUI.Enabled = abilita AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        Me.btnUI.Enabled = abilita AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        ' With a single zone, cmbUI is disabled and forced to its first item.
        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then Me.cmbUI.SelectedIndex = 0

        ' Replaces the value set two lines above: btnUI also needs a connection whose MappaUI
        ' value is above 0.
        Me.btnUI.Enabled = Me.cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0

        ' Splitting is offered only when heating is centralised in the building and a generator is
        ' chosen. The volume box also needs index above 0.
        Dim ripartibile As Boolean = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And abilita
        Me.cmbRipartisci.Enabled = ripartibile
        Me.txtVolume.Enabled = ripartibile AndAlso Me.cmbRipartisci.SelectedIndex > 0

        Me.cmbInstallazione.Enabled = abilita


    End Sub

    Private Sub EsponiGeneratori()
        ' Each call reloads the generators from the database and refills the combo, so the caller
        ' must select the wanted item again afterwards.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori(Me.cmbGeneratore, Generatori, 0, 0, 99)
    End Sub

End Class
