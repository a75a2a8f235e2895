' A wizard panel lets the user pick an electric convector heater from the archive, set the plant
' type and choose what the plant serves, then writes those choices into the shared
' generatoreDiCalore object. Combo events and focus loss call Registra, which copies the selected
' tuple's name, id and power plus fixed values into the generator, aligns its terminals and
' connections, and raises Aggiorna. new_load must run after generatoreDiCalore is assigned and
' sets pEsci so the combo events it triggers do not save partial state. Each archive dialog is
' wrapped in mostraSpot and nascondiSpot.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi.Generatore
Public Class ctrWizardImpianti_TermoconvettoreElettrico
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing anything; new_load sets it around its
    ''' combo assignments.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Reloaded from the database by EsponiGeneratori on every refresh of the generator list.
    ''' </summary>
    Private Generatori As clCollezioneGeneratori

    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Not Me.DesignMode Then
            ' The generator combo is filled here so that new_load and Registra have items to
            ' select.
            EsponiGeneratori()
            sistemaUI(cmbUI)
            sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the cmbUI options for the plant type: index 0 offers ComboItem8, 9 and 12, any
    ''' other index offers 9, 12 and 16. MappaUI reads both combos, so the meaning of a cmbUI index
    ''' depends on cmbTACEN.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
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


    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' Runs before and after the button handler, so terminals and connections are re-aligned
        ' with the mapped connection after any edit made there.
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        ' A mapped value above zero opens the connection editor straight away, as if btnUI were
        ' pressed.
        If MappaUI(cmbTACEN, cmbUI) > 0 Then
            'simula click su bottone e attiva modifica UI
            btnUI_Click(btnUI, e)
        End If

        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next

        ' Stays 0 for Aggiungi; for Modifica it is the archive id of the selected item.
        Dim intGenID As Integer
        If sender Is ModificaToolStripMenuItem Then
            ' Combo items are tuples whose Item1 is the name, Item2 the archive id and Item5 the
            ' power, as Registra reads them.
            Dim sGenItem As Tuple(Of String, Integer, Integer, Integer, Single)
            sGenItem = cmbGeneratore.SelectedItem
            intGenID = sGenItem.Item2
        End If

        RaiseEvent mostraSpot()

        Dim frmAG As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriElettrici, intGenID)

        If frmAG.ShowDialog = DialogResult.OK Then
            ' After OK the list is reloaded so the new or edited record appears, then reselected
            ' by its id and saved.
            EsponiGeneratori()
            trovaGeneratoreInCombo(frmAG.id, cmbGeneratore)
            Registra()
        End If
        frmAG.Dispose()

        RaiseEvent nascondiSpot()

    End Sub
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))

    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus

        Registra()

    End Sub

    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next
        If sender Is ArchivioToolStripMenuItem Then

            Dim frmAG As New frmArchivio_Generatori_Seleziona

            frmAG.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
            frmAG.CtrArchivio_Generatori_Seleziona1.aria = True

            RaiseEvent mostraSpot()

            frmAG.ShowDialog()
            If frmAG.idSelezione <> 0 Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(frmAG.idSelezione, cmbGeneratore)
                ' No selection remains when the chosen id is not among the convector generators
                ' loaded into the combo.
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga Riscaldamento. Selezionane uno adatto")
                End If
                Registra()

            End If
            frmAG.Dispose()

            RaiseEvent nascondiSpot()

        Else

            ' Se é già selezionato un terminale controlla che sia valido
            If Registra() = False Then Exit Sub

            RaiseEvent mostraSpot()

            ' Registra has already succeeded here, so the editor gets up-to-date terminals, the
            ' mapped connection and whether cmbTACEN index 1 is selected.
            UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)

            RaiseEvent nascondiSpot()

        End If

    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles _
        cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Public Sub new_load()

        pEsci = True

        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        ' Set before deMappaUI, because setting it rebuilds the cmbUI options and the mapping
        ' depends on the plant type.
        cmbTACEN.SelectedIndex = 1
        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        txtNumtermoconvettori.Value = generatoreDiCalore.numTerminali
        pEsci = False
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Returns False without writing while loading or with no generator selected; otherwise writes
    ''' everything and returns True.
    ''' </summary>
    Public Function Registra() As Boolean
        If pEsci Then Return False
        If cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.RadiatoreElettrico
        Dim Gen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = Gen.Item2
        generatoreDiCalore.Potenza = Gen.Item5
        generatoreDiCalore.Text = Gen.Item1
        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
        generatoreDiCalore.Descrizione = "Termoconvettore"
        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H
        generatoreDiCalore.Batteria = False
        ' The cmbTACEN index is stored directly as the plant type.
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex : generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numTerminali = txtNumtermoconvettori.Value
        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)

        ' Terminals are created on demand so the coherence routines below always receive a
        ' collection.
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no connections yet they are built from the mapped value; otherwise the existing
        ' terminals are checked alone and then against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
        Return True
    End Function


    Public Function Controllo(ByVal avverti As Boolean) As Boolean
        Dim messaggio As String = ""

        ' A missing generator object or an empty generator combo fails first; the message is shown
        ' only when avverti is True.
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            messaggio = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            messaggio = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return False
        End If

        Return True

    End Function

    Private Sub abilitaDisabilita()
        On Error Resume Next

        ' The connection choice is available only with a generator selected and more than one
        ' zone.
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        ' With a single zone the first option is forced.
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' Overrides the value set above: the button also needs a mapped connection above zero.
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0


    End Sub

    Private Sub EsponiGeneratori()
        ' The collection is kept in Generatori and the combo is filled from it, limited to
        ' electric convector generators.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        riempiComboGeneratori(cmbGeneratore, Generatori, 0, E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO, 99)
    End Sub
End Class
