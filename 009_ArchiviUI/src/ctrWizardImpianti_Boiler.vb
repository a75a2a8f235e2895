' A user control for one step of a plant wizard, where the user picks a boiler generator from the
' archive and says which units or zones it serves. The constructor loads only water/boiler
' generators into cmbGeneratore, and new_load then shows the values already held in
' generatoreDiCalore. Registra copies the chosen combo entry and fixed boiler settings back into
' that object, reconciles terminals and connections, and raises Aggiorna. Commits and focus loss
' on the combos call Registra. Modal dialogs are bracketed by mostraSpot and nascondiSpot.
Imports TERMOLOG.Archivi.Elementi.Tabella2016

Public Class ctrWizardImpianti_Boiler
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing anything; new_load sets it so its own
    ''' combo changes cannot overwrite the generator being loaded.
    ''' </summary>
    Dim pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = False Then
            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16

        End If
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As System.EventArgs) Handles btnScegliGen.Click
        ' Point (0, Height) in button coordinates is its bottom-left corner, so the menu opens
        ' just below the button.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    Private Sub cmbTACEN_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()

        ' Index 0 lists items 8, 9 and 12, and any other index lists 9, 12 and 16; the same
        ' ComboItem12 object is shared, so its text is rewritten first, and MappaUI turns the
        ' resulting position back into a connection code.
        If cmbTACEN.SelectedIndex = 0 Then
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12})
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        End If

        cmbUI.EndUpdate()

        ' Clearing the list drops the cmbUI selection, so the enabled state is recomputed.
        abilitaDisabilita()

    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As System.EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim indice As Integer

        ' Only Modifica opens the dialog on the selected generator's id (Item2); Aggiungi leaves
        ' indice at 0, and so does Modifica with nothing selected, because the failing Item2
        ' access is skipped by On Error Resume Next.
        If sender Is ModificaToolStripMenuItem Then
            Dim gen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            indice = gen.Item2
        End If

        RaiseEvent mostraSpot()

        Dim frm As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.boiler, indice)
        If frm.ShowDialog() = DialogResult.OK Then
            ' The list is reloaded before reselecting frm.id, so a newly added generator can be
            ' found; Registra then stores it.
            EsponiGeneratori()
            clWizardImpianti_Helper.trovaGeneratoreInCombo(frm.id, cmbGeneratore)
            Registra()
        End If
        frm.Dispose()

        RaiseEvent nascondiSpot()

    End Sub


    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged
        abilitaDisabilita()
    End Sub


    Private Sub cmbTerminale_LostFocus(sender As Object, e As System.EventArgs) Handles cmbUI.LostFocus, cmbGeneratore.LostFocus
        Registra()
    End Sub

    Private Sub btnUI_Click(sender As Object, e As System.EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next

        If sender Is ArchivioToolStripMenuItem Then
            Dim frm As New frmArchivio_Generatori_Seleziona
            frm.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.boiler
            frm.CtrArchivio_Generatori_Seleziona1.acqua = True
            RaiseEvent mostraSpot()
            frm.ShowDialog()
            ' An idSelezione of 0 means nothing was picked; the combo holds only water/boiler
            ' generators, so if the search leaves no selection the choice is rejected with a
            ' warning.
            If frm.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frm.idSelezione, cmbGeneratore)
                If cmbGeneratore.SelectedIndex = -1 Then clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga ACS. Selezionane uno adatto")
                Registra()
            End If
            frm.Dispose()
            RaiseEvent nascondiSpot()
        Else
            ' Saving first keeps generatoreDiCalore current; when Registra refuses (still loading
            ' or no generator), the terminal editor is not opened.
            If Registra() = False Then Exit Sub
            RaiseEvent mostraSpot()
            clWizardImpianti_Helper.UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If

    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub


    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' Terminals are aligned to the new choice, the editor opens only for codes above 0, and
        ' they are aligned again afterwards to absorb edits made there.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then btnUI_Click(btnUI, e)

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbUI.MouseWheel, cmbGeneratore.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' generatoreDiCalore must be set beforehand; cmbTACEN is set first because its handler
    ''' rebuilds the cmbUI items that deMappaUI then indexes into.
    ''' </summary>
    Public Sub new_load()
        pEsci = True

        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        cmbTACEN.SelectedIndex = 1
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        ' A "-" placeholder ensures at least one connection, which later steers Registra to the
        ' coherence checks rather than a rebuild.
        If generatoreDiCalore.Connessioni.Count = 0 Then generatoreDiCalore.Connessioni.Add(New clWizardImpianti_Connessione("-"))

        pEsci = False
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure; avvisa only controls whether the message
    ''' is shown.
    ''' </summary>
    Public Function Controllo(avvisa As Boolean) As Boolean
        Dim s As String

        s = "Seleziona il generatore"
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            If avvisa Then clWizardImpianti_Helper.Avverti(s)
            Controllo = False
            Exit Function
        End If

        s = "Seleziona a chi è collegata la centrale"
        If clWizardImpianti_Helper.controllaCombo(cmbUI) = False Then
            If avvisa Then clWizardImpianti_Helper.Avverti(s)
            Controllo = False
            Exit Function
        End If

        Controllo = True
    End Function
    ''' <summary>
    ''' Item1 is the display text, Item2 the archive id and Item5 the power; the other fields are
    ''' fixed values for an electric boiler serving water.
    ''' </summary>
    Public Function Registra() As Boolean
        If pEsci OrElse cmbGeneratore.SelectedItem Is Nothing Then Return False

        Dim gen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        generatoreDiCalore.idArchivio = gen.Item2
        generatoreDiCalore.Potenza = gen.Item5
        generatoreDiCalore.Text = gen.Item1

        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
        generatoreDiCalore.Descrizione = "Boiler"
        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numero = 1
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO

        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no connections they are built from the UI code; otherwise existing terminals are
        ' checked against themselves and against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' The generator itself is passed as sender so listeners receive the updated object.
        RaiseEvent Aggiorna(generatoreDiCalore, New System.EventArgs)

        Return True
    End Function

    Private Sub abilitaDisabilita()
        On Error Resume Next

        cmbUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)
        btnUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)

        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0 'se unica UI

        btnUI.Enabled = (cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0)
    End Sub

    Private Sub EsponiGeneratori()
        ' Each call replaces Generatori with a fresh read and refills the combo, filtered to water
        ' and boiler generators.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori(Me.cmbGeneratore, Generatori, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.boiler, 99)
    End Sub
End Class
