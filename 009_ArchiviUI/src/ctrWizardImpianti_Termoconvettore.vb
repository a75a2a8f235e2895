' Lets the user pick a gas convector heater from the archive and choose what it serves, storing
' the choice in generatoreDiCalore. Combo changes, lost focus and dialog results all lead to
' Registra, which copies the selected combo tuple and the fixed convector settings into the
' generator, keeps its terminals and connections consistent, and raises Aggiorna. new_load fills
' the controls from an existing generator while pEsci blocks Registra, so handlers fired during
' loading cannot overwrite it. mostraSpot and nascondiSpot are raised around each modal dialog.
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Archivi.Elementi

Public Class ctrWizardImpianti_Termoconvettore

    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing; new_load sets it for the whole load.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Generator list read from the database by EsponiGeneratori and used to fill cmbGeneratore.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori

    Public Event mostraSpot()
    Public Event nascondiSpot()


    Public Sub New()


        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode Then Exit Sub

        EsponiGeneratori()

        sistemaUI(cmbUI)

        sistemaTooltip(ToolTip1, Me)

        btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
        ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
        ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
        AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16


    End Sub

    ''' <summary>
    ''' Rebuilds the cmbUI choices for the selected cmbTACEN entry: index 0 offers items 8, 9 and
    ''' 12, any other index offers 9, 12 and 16, and item 12's text is reworded to match. The
    ''' previous selection is lost with the cleared list.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged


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


        abilitaDisabilita()

    End Sub
    Private Sub cmbUI_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        ' Aligns the terminals with the new connection first, so the editor opened next starts
        ' from a matching set; the call is repeated after editing so later changes are kept
        ' consistent.
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If MappaUI(cmbTACEN, cmbUI) > 0 Then
            ' A mapped value above 0 opens the connection editor directly; passing btnUI as sender
            ' takes the editor branch of btnUI_Click.
            btnUI_Click(btnUI, e)
        End If

        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub


    Private Sub SymbolBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click

        On Error Resume Next

        ' Stays 0 for Aggiungi, so the archive form opens with no existing generator; Modifica
        ' takes the id from Item2 of the selected tuple.
        Dim idGen As Integer

        If sender Is ModificaToolStripMenuItem Then

            Dim gen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            idGen = gen.Item2

        End If

        RaiseEvent mostraSpot()
        Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriGas, idGen)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            EsponiGeneratori()
            ' After OK the list is reloaded and the edited or new record is reselected by its id
            ' before being stored.
            trovaGeneratoreInCombo(f.id, cmbGeneratore)
            Registra()
        End If
        f.Dispose()
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Point(0, Height) is the button's bottom-left corner, so the menu opens just below it.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub
    Private Sub cmbTerminale_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged

        abilitaDisabilita()


    End Sub
    Private Sub cmbTerminale_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        Registra()
    End Sub

    Private Sub btnUI_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click

        On Error Resume Next

        If sender Is ArchivioToolStripMenuItem Then
            Dim prof As New frmArchivio_Generatori_Seleziona
            prof.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS
            prof.CtrArchivio_Generatori_Seleziona1.aria = True
            RaiseEvent mostraSpot()
            prof.ShowDialog()
            ' 0 means the dialog closed with nothing chosen, and nothing changes.
            If prof.idSelezione <> 0 Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(prof.idSelezione, cmbGeneratore)

                ' The combo lists only air-side gas convectors, so a chosen record outside that
                ' filter is not found and the selection stays empty.
                If cmbGeneratore.SelectedIndex = -1 Then
                    Avverti("Il generatore che hai scelto non eroga Riscaldamento. Selezionane uno adatto")
                End If


                ' Called even when the selection is empty; Registra then returns False without
                ' writing.
                Registra()


            End If
            prof.Dispose()
            RaiseEvent nascondiSpot()
        Else

            ' The connection editor works on the generator's current terminals, so the panel state
            ' has to be stored first.
            If Not Registra() Then Exit Sub

            RaiseEvent mostraSpot()

            ' The last argument is True only when the second cmbTACEN entry is selected.
            UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)

            RaiseEvent nascondiSpot()

        End If

    End Sub


    Private Sub cmbGeneratore_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbUI.MouseWheel, cmbGeneratore.MouseWheel
        EvitaRotella(sender, e)
    End Sub

    Public Sub new_load()

        pEsci = True

        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)


        ' Setting index 1 rebuilds cmbUI's list, which has to be in place before deMappaUI picks
        ' an index from it.
        cmbTACEN.SelectedIndex = 1


        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)


        txtNumtermoconvettori.Value = generatoreDiCalore.numTerminali
        pEsci = False
        abilitaDisabilita()
    End Sub


    Public Function Registra() As Boolean

        On Error Resume Next

        If pEsci Then Return False
        ' Selected items are tuples: Item1 is the display text, Item2 the archive id, Item5 the
        ' power.
        If cmbGeneratore.SelectedItem Is Nothing Then Return False

        generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.Termoconvettore
        Dim gen As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = gen.Item2
        generatoreDiCalore.Potenza = gen.Item5
        generatoreDiCalore.Text = gen.Item1


        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
        generatoreDiCalore.Descrizione = "Termoconvettore a gas"
        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.H
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numTerminali = Convert.ToInt32(txtNumtermoconvettori.Value)


        ' The cmbTACEN index is cast straight to the enum, so the combo order must match
        ' E_TIPO_IMPIANTO.
        generatoreDiCalore.tipoimpianto = CType(cmbTACEN.SelectedIndex, clWizardImpianti_Generatore.E_TIPO_IMPIANTO)
        generatoreDiCalore.connessione = CType(MappaUI(cmbTACEN, cmbUI), clWizardImpianti_Generatore.E_CONNESSIONE)
        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no connections yet, they are built from the mapped choice; otherwise only the
        ' existing terminals are checked.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
        End If

        ' The generator itself is passed as sender so listeners know which one changed.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True

    End Function
    ''' <summary>
    ''' Returns False at the first failed check; avverti controls whether the message is shown.
    ''' </summary>
    Public Function Controllo(ByVal avverti As Boolean) As Boolean
        Dim errore As String = ""
        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            errore = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If


        If Not controllaCombo(cmbUI) Then
            errore = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(errore)
            Return False
        End If

        Return True

    End Function
    Private Sub abilitaDisabilita()

        On Error Resume Next

        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        ' With a single zone the choice is fixed to the first item.
        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' Final state of btnUI: cmbUI must be enabled and the mapped connection must be above 0.
        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0
    End Sub

    Private Sub EsponiGeneratori()

        Generatori = leggiGeneratoriDaDB(True)
        ' Keeps only generators with air fluid and the gas convector generation system.
        riempiComboGeneratori(cmbGeneratore, Generatori, Generatore.E_FLUIDO.ARIA, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS, 99)

    End Sub

End Class
