''' <summary>
''' A Windows Forms wizard panel configures one VRF heat-pump generator and its connections to the
''' building's units or zones. The generator combo is filled from the database, filtered by air
''' fluid, heat-pump generation and the chosen service. Registra writes the selections into
''' generatoreDiCalore, aligns its terminals and connections, and raises Aggiorna. new_load does the
''' reverse, loading the stored generator into the controls while pEsci blocks Registra. Dialogs for
''' picking from the archive, adding or editing a generator, and editing connections are shown
''' between mostraSpot and nascondiSpot.
''' </summary>
Public Class ctrWizardImpianti_VRF
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' While True, Registra returns at once, so controls set in code (as in new_load) do not write
    ''' half-loaded values back into generatoreDiCalore.
    ''' </summary>
    Dim pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Last generator collection read from the database by EsponiGeneratori; it is replaced on
    ''' every reload.
    ''' </summary>
    Dim Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori

    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            ' The generator list is filled before the services combo is set up; with no service
            ' selected yet, codifica falls back to H.
            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaServiziRidotto(cmbServizi)
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)

            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16
        End If
    End Sub

    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        ' The choices in cmbUI depend on the plant type. Index 0 offers items 8, 9 and 12, while
        ' any other index offers 9, 12 and 16. Item 12 is relabelled to match, so a saved cmbUI
        ' index only means something after cmbTACEN is set.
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
    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbServizi.SelectedIndexChanged, cmbInstallazione.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Leaving any of these combos saves the current state, so edits are kept even without a
    ''' committed selection.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As System.EventArgs) Handles cmbInstallazione.LostFocus, cmbServizi.LostFocus, cmbGeneratore.LostFocus, cmbUI.LostFocus
        Registra()
    End Sub

    Private Sub btnUI_Click(sender As Object, e As System.EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next

        ' The archive menu opens a picker limited to air-sourced generators. The list is then
        ' reloaded for the current service. If the picked id is not among the rows, the combo has
        ' no selection and the user is warned that the generator does not provide that service.
        If sender Is ArchivioToolStripMenuItem Then
            Dim frm As New frmArchivio_Generatori_Seleziona
            frm.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = 1
            frm.CtrArchivio_Generatori_Seleziona1.aria = True
            RaiseEvent mostraSpot()
            frm.ShowDialog()
            If frm.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frm.idSelezione, cmbGeneratore)
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Registra()
            End If
            frm.Dispose()
            RaiseEvent nascondiSpot()
            Exit Sub
        End If
        ' The connection editor works on the generator's Terminali and Connessioni, so a
        ' successful save must happen first. It runs only when Registra returns True, that is when
        ' pEsci is False and a generator is selected.
        If Registra() = False Then Exit Sub
        RaiseEvent mostraSpot()
        clWizardImpianti_Helper.UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' Terminals are aligned with the new mapping before the editor opens and again after it
        ' closes, so edits made in the dialog are also kept consistent. A mapping of 0 opens no
        ' editor.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        End If
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub
    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbUI.MouseWheel, cmbGeneratore.MouseWheel, cmbInstallazione.MouseWheel, cmbServizi.MouseWheel, cmbTACEN.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As System.EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim idgen As Integer
        If sender Is ModificaToolStripMenuItem Then
            ' Combo rows are tuples: Item1 is the display text, Item2 the archive id, Item5 the
            ' power. For Aggiungi, idgen stays 0, and the heat-pump form is opened with that id
            ' and service HC.
            Dim rr As Tuple(Of String, Integer, Integer, Integer, Single)
            rr = cmbGeneratore.SelectedItem
            idgen = rr.Item2

        End If
        RaiseEvent mostraSpot()


        Using frm As New frmArchivio_PompaDiCalore(TERMOLOG.Archivi.ClGlobal.folderTemp, idgen, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, False, 0)

            If frm.ShowDialog() = DialogResult.OK Then
                ' Reloading rebuilds the combo, so the new or edited generator is searched for
                ' again by the id the form returns.
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frm.idGen, cmbGeneratore)
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub


    Public Sub new_load()
        ' The order matters. The service index comes first because EsponiGeneratori filters by it.
        ' cmbTACEN comes before cmbUI because its change handler rebuilds cmbUI's items.
        pEsci = True
        cmbServizi.SelectedIndex = decodifica(generatoreDiCalore.Servizi)
        EsponiGeneratori()
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        pEsci = False
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Checks that a generator is selected and that the connection combo passes controllaCombo. It
    ''' stops at the first failure and shows a warning only when avverti is True.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            Dim messaggio As String = ""
            messaggio = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return False
        End If
        If clWizardImpianti_Helper.controllaCombo(cmbUI) = False Then
            Dim messaggio As String = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return False
        End If
        Return True
    End Function
    Public Function Registra() As Boolean
        If pEsci Then Return False
        If cmbGeneratore.SelectedItem Is Nothing Then Return False
        Dim rr As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = rr.Item2
        generatoreDiCalore.Potenza = rr.Item5
        generatoreDiCalore.Text = rr.Item1
        ' Values a VRF always has in this panel are fixed here: type VRFVRV, no battery, cascade
        ' operation, a single unit.
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
        generatoreDiCalore.Descrizione = "VRF"
        generatoreDiCalore.Servizi = codifica(cmbServizi.SelectedIndex)

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numero = 1
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)
        ' With no connections yet, terminals are built from the chosen mapping. Otherwise the
        ' existing terminals are checked on their own and then against the stored connections.
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If


        ' The generator itself is passed as sender, so listeners receive the updated object.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
        Return True
    End Function
    ''' <summary>
    ''' Maps the services combo index to a service: 0 gives H, 1 gives C, 2 gives HC. Any other
    ''' index, such as -1 when nothing is selected, also gives H.
    ''' </summary>
    Private Function codifica(cosa As Integer) As clWizardImpianti_Generatore.E_SERVIZI
        Select Case cosa
            Case 0 : Return clWizardImpianti_Generatore.E_SERVIZI.H
            Case 1 : Return clWizardImpianti_Generatore.E_SERVIZI.C
            Case 2 : Return clWizardImpianti_Generatore.E_SERVIZI.HC
        End Select
        Return clWizardImpianti_Generatore.E_SERVIZI.H
    End Function
    ''' <summary>
    ''' Maps 0 to H, 3 to W and 4 to HW; any other value gives H. new_load uses the result as the
    ''' services combo index.
    ''' </summary>
    Private Function decodifica(cosa As Integer) As clWizardImpianti_Generatore.E_SERVIZI
        Select Case cosa
            Case 0 : Return clWizardImpianti_Generatore.E_SERVIZI.H
            Case 3 : Return clWizardImpianti_Generatore.E_SERVIZI.W
            Case 4 : Return clWizardImpianti_Generatore.E_SERVIZI.HW
        End Select
        Return clWizardImpianti_Generatore.E_SERVIZI.H
    End Function
    Private Sub abilitaDisabilita()
        On Error Resume Next
        ' The connection controls are usable only with a generator selected and more than one
        ' zone. With exactly one zone, cmbUI is forced to its first item.
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' This line sets the final state of btnUI: it is enabled only when cmbUI is enabled and
        ' the mapped connection is above 0.
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0
    End Sub
    Private Sub EsponiGeneratori()
        ' Reads the full generator list again on every call. The combo is then refilled with
        ' air-sourced heat pumps only, for the service that codifica derives from the current
        ' services index, so any previous selection has to be found again by id.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)

        clWizardImpianti_Helper.riempiComboGeneratori2(cmbGeneratore, Generatori, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ARIA, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE, codifica(cmbServizi.SelectedIndex), 0)
    End Sub
End Class
