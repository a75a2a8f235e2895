' Binds a Camino-Stufa heat generator to the plant being built in the wizard. The user picks a
' biomass generator from the archive and chooses which units or zones it serves. Each committed
' change or focus loss writes the choice into generatoreDiCalore through Registra, which then
' raises Aggiorna. new_load must run after generatoreDiCalore is assigned: it restores both combos
' from the stored object while pEsci keeps Registra from writing. cmbTACEN decides which entries
' cmbUI offers, abilitaDisabilita keeps cmbUI and btnUI in step with the selection and the zone
' count, and every modal dialog is bracketed by mostraSpot and nascondiSpot.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Clima

Public Class ctrWizardImpianti_Camino

    Public Event Aggiorna(sender As Object, e As EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing, so the combo changes new_load makes
    ''' itself do not overwrite generatoreDiCalore.
    ''' </summary>
    Private pEsci As Boolean

    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Last list read from the database by EsponiGeneratori; it is reread whenever the archive may
    ''' have changed.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            ' The generator combo is filled here, so it already holds the items when new_load
            ' later restores a stored selection.
            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
        End If
    End Sub
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        ' cmbUI gets a different item set for each cmbTACEN choice, so the same cmbUI index means
        ' different things per mode; that is why MappaUI always reads both combos. ComboItem12
        ' appears in both sets and only its caption changes.
        If cmbTACEN.SelectedIndex = 0 Then
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange({ComboItem8, ComboItem9, ComboItem12})
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange({ComboItem9, ComboItem12, ComboItem16})
        End If
        cmbUI.EndUpdate()

        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) _
    Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        ' Leaving either combo saves, through Registra, whatever it currently shows.
        Registra()
    End Sub

    Public Event mostraSpot()
    Public Event nascondiSpot()

    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click

        On Error Resume Next

        Dim frmUITermostato As frmArchivio_Generatori_Seleziona
        ' The archive menu item opens the generator picker limited to biomass systems; btnUI
        ' instead opens the editor for the units the generator serves.
        If sender Is ArchivioToolStripMenuItem Then
            frmUITermostato = New frmArchivio_Generatori_Seleziona()
            frmUITermostato.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
            frmUITermostato.CtrArchivio_Generatori_Seleziona1.aria = True
            RaiseEvent mostraSpot()
            frmUITermostato.ShowDialog()
            If frmUITermostato.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frmUITermostato.idSelezione, cmbGeneratore)
                ' If the picked id is not found after reloading, the index stays at -1 and the
                ' user is warned; Registra then returns False because nothing is selected.
                If cmbGeneratore.SelectedIndex = -1 Then clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga Riscaldamento. Selezionane uno adatto")
                Registra()
            End If
            RaiseEvent nascondiSpot()
        Else
            ' The generator state is saved first; without a selected generator Registra fails and
            ' the unit editor does not open.
            If Not Registra() Then Exit Sub
            RaiseEvent mostraSpot()
            ' The last argument tells the editor whether cmbTACEN is on its second entry, which is
            ' the entry new_load always sets.
            clWizardImpianti_Helper.UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' Terminals and connections are aligned with the new cmbUI choice both before and after
        ' the optional editor, so edits made in the editor are reconciled with the mapping.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        ' A mapping above 0 opens the unit editor straight away, as if btnUI had been pressed;
        ' with 0 the editor stays closed.
        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then btnUI_Click(btnUI, e)

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0,
                                                     generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub
    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbGeneratore.MouseWheel, cmbUI.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) _
        Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click

        On Error Resume Next
        Dim id As Integer
        If sender Is ModificaToolStripMenuItem Then
            ' Editing takes the archive id from Item2 of the selected tuple; for Aggiungi, id
            ' stays 0. If nothing is selected, the cast gives Nothing, reading Item2 fails under
            ' On Error Resume Next, and id also stays 0.
            Dim generatoreSelezionato = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            id = generatoreSelezionato.Item2
        End If
        RaiseEvent mostraSpot()
        Dim CaminoSTUFA = New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.camino, id)
        If CaminoSTUFA.ShowDialog() = DialogResult.OK Then
            EsponiGeneratori()
            ' The id returned by the dialog is searched for, so a newly added generator becomes
            ' the selection.
            clWizardImpianti_Helper.trovaGeneratoreInCombo(CaminoSTUFA.id, cmbGeneratore)
            Registra()
        End If
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub
    Public Sub new_load()
        pEsci = True

        ' cmbTACEN is set before cmbUI because its change handler rebuilds cmbUI's items;
        ' deMappaUI then turns the stored connessione back into an index of that rebuilt list.
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        cmbTACEN.SelectedIndex = 1

        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        pEsci = False
        abilitaDisabilita()
    End Sub

    Public Function Controllo(avvisa As Boolean) As Boolean
        Dim msg = ""
        ' Checks stop at the first failure. avvisa only decides whether the message is shown; the
        ' result is the same either way.
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            msg = "Seleziona il generatore"
            If avvisa Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            msg = "Seleziona a chi è collegata la centrale"
            If avvisa Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        End If
        Return True
    End Function

    Public Function Registra() As Boolean

        ' Returns False when pEsci is set or no generator is chosen; btnUI_Click relies on this to
        ' stop.
        If pEsci OrElse cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.Camino
        ' Combo items are tuples: Item1 is the display text, Item2 the archive id and Item5 the
        ' power; Item3 and Item4 are not read here.
        Dim c As Tuple(Of String, Integer, Integer, Integer, Single)
        c = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = c.Item2
        generatoreDiCalore.Potenza = c.Item5
        generatoreDiCalore.Text = c.Item1
        ' These properties are fixed whatever was stored before: a single heating-only
        ' Camino-Stufa, installed indoors, in cascade mode, without battery.
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
        generatoreDiCalore.Descrizione = "Camino-Stufa"
        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
        generatoreDiCalore.numero = 1

        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)
        If generatoreDiCalore.Terminali Is Nothing Then
            generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        End If

        ' With no connections yet, they are built from the UI mapping; otherwise the existing
        ' terminals and connections are kept and only checked for coherence.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0,
                                                                                      generatoreDiCalore.Terminali,
                                                                                      generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali,
                                                                              generatoreDiCalore.Connessioni)
        End If

        ' The generator itself is passed as the sender, so listeners receive the updated object.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True
    End Function
    Private Sub abilitaDisabilita()
        On Error Resume Next
        Dim generatoreSelezionato = Not cmbGeneratore.SelectedIndex = -1

        ' cmbUI and btnUI are usable only when a generator is chosen and there is more than one
        ' zone; with exactly one zone, cmbUI is forced to its first entry.
        cmbUI.Enabled = generatoreSelezionato AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = generatoreSelezionato AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            cmbUI.SelectedIndex = 0
        End If

        ' This sets the final btnUI state, replacing the value set above: btnUI is enabled only
        ' when cmbUI is enabled and the mapping is above 0.
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0
    End Sub
    Private Sub EsponiGeneratori()
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        ' Only generators of the biomass generation system are offered, the same filter the
        ' archive picker uses in btnUI_Click.
        clWizardImpianti_Helper.riempiComboGeneratori(cmbGeneratore, Generatori, 0, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA, 99)
    End Sub

End Class
