' Edits one heat-pump entry of a plant wizard, with an optional backup boiler and storage tank,
' and keeps it in step with the form. Generator and storage lists are read from the database into
' the combos. new_load copies generatoreDiCalore into the controls while pEsci blocks saving and
' the enable rules. Afterwards, selection changes run abilitaDisabilita to enable, hide or force
' dependent controls, and commits or lost focus run Registra, which writes every field back and
' raises Aggiorna. Controllo validates the same controls on request, and mostraSpot/nascondiSpot
' are raised around the modal dialogs opened here.
Imports TERMOLOG
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi

Public Class ctrWizardImpianti_Ibrido
    ''' <summary>
    ''' Raised at the end of each Registra that gets past its guard, with generatoreDiCalore as
    ''' sender, so the host can refresh after every write.
    ''' </summary>
    Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Loading guard: True for the whole of new_load, so Registra returns False and
    ''' abilitaDisabilita exits while controls are filled one by one. Without it, each intermediate
    ''' SelectedIndexChanged or LostFocus would save a half-loaded record or force selections before
    ''' all values are in.
    ''' </summary>
    Dim pEsci As Boolean

    Public impianto As clWizardImpianti
    ''' <summary>
    ''' The record being edited; new_load reads it and Registra writes it, so it must be assigned
    ''' before new_load is called.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Generator list reloaded from the database by EsponiGeneratori and used to fill both
    ''' cmbGeneratore and cmbCaldaia.
    ''' </summary>
    Dim Generatori As Archivi.Elementi.clCollezioneGeneratori
    ''' <summary>
    ''' Storage list reloaded by EsponiAccumuli and used to fill cmbAccumulo.
    ''' </summary>
    Dim Accumuli As Archivi.cl_CollezioneAccumulo

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Not Me.DesignMode Then
            ' The lists are filled first so the combos already hold items when the selections
            ' below fire their change handlers.
            Me.EsponiGeneratori()
            Me.EsponiAccumuli()

            ' Type is fixed at index 0, which fluidoPozzoCaldo maps to water. Setting it fires the
            ' shared SelectedIndexChanged handler, which reloads the generator lists for that
            ' fluid.
            cmbTipoGeneratore.SelectedIndex = 0
            cmbTipoGeneratore.Enabled = False

            sistemaServizi(cmbServizi)
            sistemaUI(cmbUI)
            If edificio IsNot Nothing Then
                ' Xor is true only when exactly one of the two is centralised, e.g. ACS True and
                ' heating False, but not when both or neither are.
                If edificio.CENTRALIZZATO_ACS Xor edificio.CENTRALIZZATO_Riscaldamento Then
                    cmbServizi.Items.Remove(2)
                End If
            End If
            sistemaTooltip(ToolTip1, Me)
            Me.btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
            Me.btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            Me.btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

            Me.ArchivioToolStripMenuItem.Image = Archivi.My.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = Archivi.My.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = Archivi.My.Resources.aggiungi_16
            Me.ToolStripMenuItem1.Image = Archivi.My.Resources.archivio_16
            Me.ToolStripMenuItem2.Image = Archivi.My.Resources.modifica_16
            Me.ToolStripMenuItem3.Image = Archivi.My.Resources.aggiungi_16
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the connection list for the selected plant kind: index 0 offers items 8, 9 and 12,
    ''' any other index offers 9, 12 and 16, and item 12 is relabelled. The same index points to a
    ''' different item in the two lists, so this control reads the choice through MappaUI(cmbTACEN,
    ''' cmbUI) and restores it through deMappaUI(cmbTACEN, ...).
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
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
        ' Clearing the items drops the old selection, so the enable rules are recomputed for the
        ' new list.
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Opens the storage archive; a nonzero idSelezione means the user picked one. The list is
    ''' reloaded so the picked entry can be found, then it is selected and saved at once.
    ''' </summary>
    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next

        Dim frmSelezioneAccumuli As New frmArchivio_Accumuli_Seleziona
        RaiseEvent mostraSpot()
        frmSelezioneAccumuli.ShowDialog()
        If frmSelezioneAccumuli.idSelezione <> 0 Then
            Me.EsponiAccumuli()
            trovaAccumuloInCombo(frmSelezioneAccumuli.idSelezione, cmbAccumulo)
            Registra()
        End If
        frmSelezioneAccumuli.Dispose()
        RaiseEvent nascondiSpot()

    End Sub

    Private Sub btnScegliCaldaia_Click(sender As Object, e As EventArgs) Handles btnScegliCaldaia.Click
        ' Shows the boiler menu just below the button by converting the button's bottom-left
        ' corner to screen coordinates.
        Me.ContextMenuStrip2.Show(Me.btnScegliCaldaia.PointToScreen(New Point(0, Me.btnScegliCaldaia.Height)))
    End Sub

    ''' <summary>
    ''' Picks a backup boiler from the archive, pre-filtered to combustion, water and condensing
    ''' units, then reloads, selects and saves it.
    ''' </summary>
    Private Sub btnScegliCaldaia_Click2(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim frm As New frmArchivio_Generatori_Seleziona
        frm.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
        frm.CtrArchivio_Generatori_Seleziona1.acqua = True
        frm.CtrArchivio_Generatori_Seleziona1.condensazione = True
        frm.ShowDialog()
        If frm.idSelezione <> 0 Then
            Me.EsponiGeneratori()
            trovaGeneratoreInCombo(frm.idSelezione, cmbCaldaia)
            Registra()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by "new" and "modify": only ToolStripMenuItem2 takes the id (Item2 of the row tuple)
    ''' of the selected boiler, so idGen stays 0 for a new entry. Under On Error Resume Next, a
    ''' failed read with nothing selected also leaves 0.
    ''' </summary>
    Private Sub btnNuovaCaldaia_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click, ToolStripMenuItem2.Click
        On Error Resume Next
        Dim idGen As Integer
        If sender Is ToolStripMenuItem2 Then
            Dim item As Tuple(Of String, Integer, Integer, Integer, Single) = cmbCaldaia.SelectedItem
            idGen = item.Item2
        End If
        RaiseEvent mostraSpot()
        Using frm As New frmSingoloGeneratore(Archivi.ClGlobal.folderTemp, idGen)
            ' For a new entry the generation system combo of the dialog is preset to its first
            ' item.
            If idGen = 0 Then frm.cmbSistemaGenerazione.SelectedIndex = 0
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(frm.idGen, cmbCaldaia)
                Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub

    ''' <summary>
    ''' Choosing "with storage" (index 1) while no tank is selected preselects the first tank, so
    ''' the storage combo is not left empty.
    ''' </summary>
    Private Sub cmbConAccumulo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        If cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedIndex = -1 Then
            cmbAccumulo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same new/modify pattern as the boiler handler, but opens the heat-pump dialog for heating
    ''' service with electric supply, then reselects the saved id in cmbGeneratore.
    ''' </summary>
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim idGen As Integer
        If sender Is ModificaToolStripMenuItem Then
            Dim item As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            idGen = item.Item2
        End If
        RaiseEvent mostraSpot()
        Using frm As New frmArchivio_PompaDiCalore(Archivi.ClGlobal.folderTemp, idGen, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, True, Archivi.clPompaDiCalore.E_FonteEnergia.a_Elettrica)
            If frm.ShowDialog = DialogResult.OK Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(frm.idGen, cmbGeneratore)
                Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub


    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Shows the generator menu just below btnScegliGen.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New Point(0, Me.btnScegliGen.Height)))
    End Sub

    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbServizi.SelectionChangeCommitted
        ' Both generator lists are filtered by the service index, so a new service means refilling
        ' them.
        EsponiGeneratori()
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCaldaia.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged, _
        cmbServizi.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged, _
        cmbTipoGeneratore.SelectedIndexChanged, cmbAccumulo.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged, cmbRicircolo.SelectedIndexChanged, cmbBAtteria.SelectedIndexChanged, cmbConAccumulo.SelectedIndexChanged
        ' The type decides the fluid used to filter generators, so only a type change reloads the
        ' lists; every change reapplies the enable rules.
        If sender Is cmbTipoGeneratore Then EsponiGeneratori()
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, txtPotenzaPompe.LostFocus, cmbBAtteria.LostFocus, cmbUI.LostFocus, _
        cmbAccumulo.LostFocus, cmbAccumulo.LostFocus, txtNumEmettitori.LostFocus, cmbTipoGeneratore.LostFocus, cmbTerminale.LostFocus, txtNumCaldaie.LostFocus, _
        cmbRipartisci.LostFocus, txtVolume.LostFocus, txtRicircolo.LostFocus, cmbRicircolo.LostFocus, cmbServizi.LostFocus, cmbCaldaia.LostFocus, cmbConAccumulo.LostFocus, cmbTACEN.LostFocus

        ' Leaving any of these inputs saves the whole record; Registra itself ignores calls made
        ' while pEsci is set.
        Registra()
    End Sub

    ''' <summary>
    ''' Archive item: picks a generator filtered by the current fluid. Other senders save first and
    ''' then open the connection/terminal editor.
    ''' </summary>
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnTerm.Click, btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next

        If sender Is ArchivioToolStripMenuItem Then

            Dim archivioGeneratori As New frmArchivio_Generatori_Seleziona
            archivioGeneratori.ctrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
            If fluidoPozzoCaldo() = Generatore.E_FLUIDO.ACQUA Then
                archivioGeneratori.ctrArchivio_Generatori_Seleziona1.acqua = True
            Else
                archivioGeneratori.ctrArchivio_Generatori_Seleziona1.aria = True
            End If
            RaiseEvent mostraSpot()
            archivioGeneratori.ShowDialog()

            If archivioGeneratori.idSelezione <> 0 Then
                Me.EsponiGeneratori()
                trovaGeneratoreInCombo(archivioGeneratori.idSelezione, cmbGeneratore)
                ' The list was filtered by service, so an archive choice that is not in it leaves
                ' SelectedIndex at -1 and the user is warned.
                If cmbGeneratore.SelectedIndex = -1 Then
                    Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Me.Registra()
            End If
            archivioGeneratori.Dispose()


            RaiseEvent nascondiSpot()

        Else
            ' Registra returns False while loading or with no generator chosen; the editor is not
            ' opened then, since it works on the record's Terminali and Connessioni.
            If Not Registra() Then Exit Sub

            RaiseEvent mostraSpot()

            ' First argument is True only when opened from btnTerm; the last tells the editor
            ' whether the plant kind at index 1 is selected.
            UIModifica(sender Is btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)

            RaiseEvent nascondiSpot()
        End If

    End Sub

    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtVolume.KeyPress, txtRicircolo.KeyPress, txtPotenzaPompe.KeyPress

        ' 46 and 44 are the codes of '.' and ','; either is replaced by the program's decimal
        ' separator, so both keys type the same character.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'il punto o la virgola

            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec) 'se è il punto o la virgola lo trasformo nel separatore decimale
        End If
        ' The helper decides whether to swallow the key; e.Handled True discards it.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))

    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted, cmbCaldaia.SelectionChangeCommitted

        ' Committing a generator or boiler choice saves at once, without waiting for focus to
        ' leave.
        Registra()

    End Sub


    Private Sub txtRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles txtRicircolo.EnabledChanged
        ' The labels follow the enabled state of the text box they describe.
        Label11.Enabled = txtRicircolo.Enabled
        Label12.Enabled = txtRicircolo.Enabled
    End Sub
    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub

    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbRicircolo.EnabledChanged, cmbRipartisci.EnabledChanged, cmbTerminale.EnabledChanged
        ' Handles all three combos together, so each label is resynced whichever one changed.
        Label8.Enabled = cmbTerminale.Enabled
        Label10.Enabled = cmbRicircolo.Enabled
        Label13.Enabled = cmbRipartisci.Enabled


    End Sub

    ''' <summary>
    ''' Runs the coherence pass on terminals and connections before and after the editor, so the
    ''' data it opens with and the data kept afterwards both match the current connection and
    ''' terminal choice.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next

        'controllo per assicurarmi che non ci siano dati bizzarri
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        ' The editor opens for any connection value above 0, or for terminal types from index 4
        ' up.
        If MappaUI(cmbTACEN, cmbUI) > 0 Then
            Me.btnUI_Click(btnUI, e)
        ElseIf cmbTerminale.SelectedIndex >= 4 Then
            Me.btnUI_Click(btnUI, e)
        End If

        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub

    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted

        ' Terminals from index 4 up are edited through the same dialog, opened in terminal mode.
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If cmbTerminale.SelectedIndex >= 4 Then btnUI_Click(btnTerm, e)
    End Sub

    Private Sub txtPotenzaPompe__EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Label1.Enabled = txtPotenzaPompe.Enabled
        Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub
    Private Sub cmbUI_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbConAccumulo.MouseWheel, cmbUI.MouseWheel, cmbTerminale.MouseWheel, cmbRipartisci.MouseWheel, cmbRicircolo.MouseWheel, cmbTACEN.MouseWheel, cmbCaldaia.MouseWheel, cmbGeneratore.MouseWheel, cmbInstallazione.MouseWheel, cmbAccumulo.MouseWheel, cmbServizi.MouseWheel, cmbBAtteria.MouseWheel


        ' Wheel events over these combos go to EvitaRotella.
        EvitaRotella(sender, e)


    End Sub

    ''' <summary>
    ''' Order matters: type before EsponiGeneratori (fluid filter), services before EsponiGeneratori
    ''' (service filter), and cmbTACEN before cmbUI because setting cmbTACEN rebuilds cmbUI's items
    ''' and deMappaUI reads them through cmbTACEN.
    ''' </summary>
    Sub new_load()

        pEsci = True

        cmbTipoGeneratore.SelectedIndex = generatoreDiCalore.Sistema


        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        EsponiGeneratori()
        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, Me.cmbGeneratore)

        trovaGeneratoreInCombo(generatoreDiCalore.idBackup, Me.cmbCaldaia)
        ' Battery combo: Batteria False gives 0, cascade gives 1, anything else 2. Registra
        ' reverses it: index 2 gives Batteria True with parallel operation.
        cmbBAtteria.SelectedIndex = IIf(generatoreDiCalore.Batteria = False, 0, IIf(generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, 1, 2))
        Me.txtNumCaldaie.Value = CDec(generatoreDiCalore.numero)

        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto

        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        Me.cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali

        Me.chkValvole.Checked = generatoreDiCalore.termostatiche
        Me.txtNumEmettitori.Value = generatoreDiCalore.numTerminali

        Me.cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        txtPotenzaPompe.Text = CStr(generatoreDiCalore.wpompe)

        cmbRicircolo.SelectedIndex = IIf(generatoreDiCalore.ricircolo, 1, 0)
        txtRicircolo.Text = CStr(generatoreDiCalore.wricircolo)

        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = CStr(generatoreDiCalore.volServito)

        If generatoreDiCalore.idAccumulo > 0 Then
            cmbConAccumulo.SelectedIndex = 1
            ' The storage combo is searched with the same helper used for generators.
            trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        Else
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        End If

        ' The guard is lowered before one abilitaDisabilita pass, so the loaded values get their
        ' enable and forcing rules applied exactly once.
        pEsci = False
        abilitaDisabilita()

    End Sub

    ''' <summary>
    ''' Locks the service to index 3, the cooling-only service in the checks in Controllo and
    ''' abilitaDisabilita.
    ''' </summary>
    Sub soloMacchinaFrigorifera()
        Me.cmbServizi.SelectedIndex = 3
        Me.cmbServizi.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies every control into generatoreDiCalore and returns True; returns False without writing
    ''' while loading or with no generator chosen. Row tuples hold the text in Item1, the id in
    ''' Item2 and a numeric value in Item5. Under On Error Resume Next, text that CSng cannot
    ''' convert skips that assignment and the old value stays.
    ''' </summary>
    Function Registra() As Boolean
        On Error Resume Next

        If pEsci OrElse Me.cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = cmbTipoGeneratore.SelectedIndex
        Dim item As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = item.Item2
        generatoreDiCalore.Potenza = item.Item5
        generatoreDiCalore.Text = item.Item1
        ' The type is set to heat pump on every save, whatever was stored before.
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC
        generatoreDiCalore.Descrizione = "PDC"

        ' Reset first so clearing the boiler choice also clears the stored id.
        generatoreDiCalore.idBackup = 0
        If cmbCaldaia.SelectedItem IsNot Nothing Then
            item = cmbCaldaia.SelectedItem
            generatoreDiCalore.idBackup = item.Item2
        End If

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex
        ' Example: index 1 gives Batteria True and cascade, index 2 gives True and parallel, index
        ' 0 gives False (stored as parallel).
        generatoreDiCalore.Batteria = cmbBAtteria.SelectedIndex > 0
        generatoreDiCalore.funzionamento = IIf(cmbBAtteria.SelectedIndex = 1, clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO)
        generatoreDiCalore.numero = Me.txtNumCaldaie.Value

        generatoreDiCalore.tipoimpianto = CInt(cmbTACEN.SelectedIndex)
        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)

        generatoreDiCalore.tipoTerminali = Me.cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = Me.chkValvole.Checked
        generatoreDiCalore.numTerminali = CInt(Me.txtNumEmettitori.Value)

        generatoreDiCalore.installazione = Me.cmbInstallazione.SelectedIndex

        ' Pump, recirculation and volume values are stored only when their input is in use,
        ' otherwise 0, so stale text never reaches the record.
        If txtPotenzaPompe.Enabled Then
            generatoreDiCalore.wpompe = CSng(txtPotenzaPompe.Text)
        Else
            generatoreDiCalore.wpompe = 0
        End If
        generatoreDiCalore.ricircolo = cmbRicircolo.SelectedIndex = 1

        If generatoreDiCalore.ricircolo Then
            generatoreDiCalore.wricircolo = CSng(txtRicircolo.Text)
        Else
            generatoreDiCalore.wricircolo = 0
        End If

        generatoreDiCalore.ripartito = cmbRipartisci.SelectedIndex = 1

        If generatoreDiCalore.ripartito Then
            generatoreDiCalore.volServito = CSng(txtVolume.Text)
        Else
            generatoreDiCalore.volServito = 0
        End If

        ' diretto is True only for type index 1.
        generatoreDiCalore.diretto = Me.cmbTipoGeneratore.SelectedIndex = 1

        ' A tank is saved only when storage is enabled (water type) and "with storage" is chosen;
        ' Item5 goes to kboll and Item4 to the volume. Otherwise all three are zeroed.
        If cmbAccumulo.SelectedItem IsNot Nothing AndAlso cmbConAccumulo.Enabled AndAlso cmbConAccumulo.SelectedIndex = 1 Then
            Dim item3 As Tuple(Of String, Integer, Integer, Integer, Single) = cmbAccumulo.SelectedItem
            generatoreDiCalore.idAccumulo = item3.Item2
            generatoreDiCalore.kboll = item3.Item5
            generatoreDiCalore.volAccumulo = item3.Item4
        Else
            generatoreDiCalore.idAccumulo = 0
            generatoreDiCalore.kboll = 0
            generatoreDiCalore.volAccumulo = 0
        End If

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        ' With no connections yet, the terminals are rebuilt from the connection and terminal
        ' choice; otherwise the existing terminals are checked against the terminal type and the
        ' stored connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' Flow and return temperatures are derived from the service and terminal indices before
        ' the host is notified.
        getTemperatureMandataRitorno(cmbServizi.SelectedIndex, cmbTerminale.SelectedIndex, generatoreDiCalore)

        RaiseEvent Aggiorna(generatoreDiCalore, New System.EventArgs)
        Return True

    End Function

    ''' <summary>
    ''' Checks run in order and the first failure returns False, showing its message only when
    ''' avverti is True.
    ''' </summary>
    Function Controllo(ByVal avverti As Boolean) As Boolean
        Dim msg As String = ""
        If Me.generatoreDiCalore Is Nothing Then
            msg = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        ElseIf Not controllaCombo(cmbUI) Then
            msg = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        ElseIf Not controllaCombo(cmbServizi) Then
            msg = "Seleziona i servizi coperti dalla centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        ElseIf Not controllaCombo(cmbTerminale) Then
            msg = "Seleziona i terminali"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        ElseIf Not controllaCombo(cmbGeneratore) Then
            msg = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        End If


        ' The service check message may be replaced by the type check below; either one blocks.
        msg = ControllaServizi(cmbServizi.SelectedIndex)

        Dim PdcSolA As Boolean = cmbTipoGeneratore.SelectedIndex = 0
        ' Services 1, 2 and 5 are those that include ACS, matching the Select Case mapping in
        ' abilitaDisabilita.
        Dim PDCSoloRiscaldam As Boolean = cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5

        If Not PdcSolA AndAlso PDCSoloRiscaldam Then
            msg = "La tipologia di pompa di calore che hai scelto (" & cmbTipoGeneratore.Text & ") non può produrre l'acqua calda sanitaria"
        End If

        If msg <> "" Then
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        End If

        'qui controllo che non ci siano situazioni assurde

        If cmbServizi.SelectedIndex = 3 Then 'solo raffrescamento
            ' Cooling only rejects terminal index 0 and every index from 4 up.
            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex >= 4 Then
                msg = "Il tipo di terminale Radiatore non è utilizzabile per il solo servizio di Raffrescamento"
                If avverti Then clWizardImpianti_Helper.Avverti(msg)
                Return False
            End If
        End If

        If cmbRipartisci.Enabled AndAlso cmbRipartisci.SelectedIndex = 1 Then
            Dim volume As Single = 0
            ' Text that is not numeric counts as 0, so an empty field fails the volume check
            ' instead of raising an error.
            If IsNumeric(txtVolume.Text) Then volume = CSng(txtVolume.Text)
            If volume <= 0 Then
                msg = "Il volume di ripartizione della centrale non è corretto."
                If avverti Then clWizardImpianti_Helper.Avverti(msg)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Derives the enabled, visible and forced state of the dependent controls from the current
    ''' selections. PDCinBatteria is reused below as a scratch flag for several unrelated
    ''' conditions.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        If pEsci Then Exit Sub

        Dim PdcSolA As Boolean = cmbTipoGeneratore.SelectedIndex = 0
        Dim PDCinBatteria As Boolean = cmbBAtteria.SelectedIndex > 0
        txtNumCaldaie.Enabled = PDCinBatteria And PdcSolA
        lblCaldaie.Enabled = PDCinBatteria And PdcSolA

        If (PDCinBatteria And PdcSolA) And txtNumCaldaie.Value = 1 Then
            txtNumCaldaie.Value = 2
        End If

        cmbTerminale.Enabled = cmbServizi.SelectedIndex <> 1 And PdcSolA

        ' chkValvole shows only for terminal indices 0, 4 and 5 with terminals enabled and water
        ' type.
        PDCinBatteria = cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5

        PDCinBatteria = PDCinBatteria And cmbTerminale.Enabled And PdcSolA
        Me.chkValvole.Visible = PDCinBatteria

        ' The emitter count shows for terminal indices 2, 3 and 5.
        PDCinBatteria = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled

        lblNumTerm.Visible = PDCinBatteria
        txtNumEmettitori.Visible = PDCinBatteria

        ' Services 3 and 4 include cooling: terminal 0 is moved to 1 for water type or to 2
        ' otherwise.
        If cmbServizi.SelectedIndex > 2 And cmbServizi.SelectedIndex <= 4 Then

            If cmbTerminale.SelectedIndex = 0 Then
                If PdcSolA Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If

            End If
        End If
        ' Service 5 additionally excludes terminals 4 and 5. Example: water type with terminal 4
        ' becomes terminal 1.
        If cmbServizi.SelectedIndex = 5 Then

            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5 Then
                If PdcSolA Then
                    cmbTerminale.SelectedIndex = 1
                Else
                    cmbTerminale.SelectedIndex = 2
                End If

            End If
        End If

        ' Storage applies only to the water type; when unavailable or "without storage" is chosen,
        ' the tank selection is cleared so Registra stores none.
        cmbAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.ACQUA And cmbConAccumulo.SelectedIndex = 1
        cmbConAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.ACQUA
        btnScegliAccumulo.Enabled = fluidoPozzoCaldo() = Generatore.E_FLUIDO.ACQUA And cmbConAccumulo.SelectedIndex = 1
        If cmbConAccumulo.Enabled = False Then
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        Else
            If cmbConAccumulo.SelectedIndex = 0 Then
                Me.cmbAccumulo.SelectedIndex = -1
            End If
        End If

        cmbBAtteria.Enabled = PdcSolA
        If Not PdcSolA Then
            cmbBAtteria.SelectedIndex = 0
        End If
        If cmbBAtteria.SelectedIndex = 0 Then

            txtNumCaldaie.Value = 1

        End If


        ComboItem31.Text = "ACS"

        ComboItem30.Text = "Riscaldamento e ACS"

        ComboItem15.Text = "Riscaldamento, ACS e raffrescamento"

        ' Non-water types cannot serve ACS: those entries are marked and a selection on them moves
        ' to the same service without ACS (1 and 2 go to 0, 5 goes to 4).
        If PdcSolA = False Then
            ComboItem31.Text &= " (non possibile)"
            ComboItem30.Text &= " (non possibile)"
            ComboItem15.Text &= " (non possibile)"
            If cmbServizi.SelectedIndex = 1 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 2 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 5 Then
                cmbServizi.SelectedIndex = 4
            End If
        End If
        ' The pump power field is enabled only if the building centralises every service in the
        ' selection. Example: service 4 needs both heating and cooling centralised, and the water
        ' type.
        Select Case cmbServizi.SelectedIndex
            Case 0
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                PDCinBatteria = edificio.CENTRALIZZATO_ACS
            Case 2
                PDCinBatteria = edificio.CENTRALIZZATO_ACS And edificio.CENTRALIZZATO_Riscaldamento
            Case 3
                PDCinBatteria = edificio.CENTRALIZZATO_Raffrescamento
            Case 4
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento And edificio.CENTRALIZZATO_Raffrescamento
            Case 5
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento And edificio.CENTRALIZZATO_Raffrescamento And edificio.CENTRALIZZATO_ACS
        End Select
        PDCinBatteria = PDCinBatteria And PdcSolA
        Me.txtPotenzaPompe.Enabled = PDCinBatteria

        ' Connections can be edited only with a generator chosen and more than one zone; with a
        ' single zone the first connection is forced.
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso prog.IstanzaProprieta.gb_numZone > 1

        If prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0

        ' Recomputed after cmbUI may have been forced, so the button also needs a connection value
        ' above 0.
        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0
        btnTerm.Enabled = cmbUI.Enabled AndAlso cmbTerminale.SelectedIndex >= 4

        ' Recirculation applies only to services that include ACS, with centralised ACS.
        cmbRicircolo.Enabled = (cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5) AndAlso edificio.CENTRALIZZATO_ACS
        txtRicircolo.Enabled = cmbRicircolo.Enabled AndAlso cmbRicircolo.SelectedIndex > 0

        ' Same service-to-building mapping as above, here deciding whether the volume split can be
        ' used.
        Select Case cmbServizi.SelectedIndex
            Case 0
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                PDCinBatteria = edificio.CENTRALIZZATO_ACS
            Case 2
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento And edificio.CENTRALIZZATO_ACS
            Case 3
                PDCinBatteria = edificio.CENTRALIZZATO_Raffrescamento
            Case 4
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento And edificio.CENTRALIZZATO_Raffrescamento
            Case 5
                PDCinBatteria = edificio.CENTRALIZZATO_Riscaldamento And edificio.CENTRALIZZATO_Raffrescamento And edificio.CENTRALIZZATO_ACS
        End Select
        PDCinBatteria = PDCinBatteria And PdcSolA
        cmbRipartisci.Enabled = PDCinBatteria

        txtVolume.Enabled = PDCinBatteria AndAlso cmbRipartisci.SelectedIndex > 0

    End Sub

    ''' <summary>
    ''' The main list is filtered by the current fluid and service. The boiler list is always water,
    ''' with the service index mapped to its part without cooling: 4 becomes 0 and 5 becomes 2.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Generatori = leggiGeneratoriDaDB(True)
        riempiComboGeneratori2(cmbGeneratore, Generatori, fluidoPozzoCaldo, Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, cmbServizi.SelectedIndex, 0)
        Dim tempServizi As Integer
        If cmbServizi.SelectedIndex = 4 Then
            tempServizi = 0
        ElseIf cmbServizi.SelectedIndex = 5 Then
            tempServizi = 2
        Else
            tempServizi = cmbServizi.SelectedIndex
        End If
        riempiComboGeneratori2(cmbCaldaia, Generatori, Generatore.E_FLUIDO.ACQUA, Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, tempServizi, 1)
    End Sub

    Private Function fluidoPozzoCaldo() As Generatore.E_FLUIDO
        ' Type index 0 means water on the hot side; any other index means air.
        Return IIf(cmbTipoGeneratore.SelectedIndex = 0, Generatore.E_FLUIDO.ACQUA, Generatore.E_FLUIDO.ARIA)
    End Function

    Private Sub EsponiAccumuli()
        Accumuli = leggiAccumuliDaDB(True)
        ' Refills cmbAccumulo from a fresh database read.
        riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub

    Private Sub btnScegliCaldaia_Load(sender As Object, e As EventArgs) Handles btnScegliCaldaia.Load

    End Sub

    Private Sub btnScegliGen_Load(sender As Object, e As EventArgs) Handles btnScegliGen.Load

    End Sub

    ''' <summary>
    ''' Raised before and after each modal dialog opened by this control.
    ''' </summary>
    Public Event mostraSpot()
    Public Event nascondiSpot()

End Class
