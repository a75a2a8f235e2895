' Lets the user edit one district-heating generator entry of the plant wizard, held in
' generatoreDiCalore, through a set of combos and text boxes. The constructor fills the combos
' through clWizardImpianti_Helper. new_load then copies the generator's fields into the controls
' while pEsci is set. Registra copies the controls back, reconciles terminals and connections, and
' raises Aggiorna. abilitaDisabilita enables or hides dependent controls, and EsponiGeneratori
' reloads the generator list filtered by the chosen service. new_load and Registra read
' generatoreDiCalore, so it must be assigned before they run.
Imports TERMOLOG.Strumenti

Public Class ctrWizardImpianti_Teleriscaldamento
    ''' <summary>
    ''' Values 0, 1 and 2 are used directly as positions in cmbServizi, so H is the first entry, C
    ''' the second and HC the third.
    ''' </summary>
    Private Enum servizioBase
        H
        C
        HC
    End Enum
    Private Enum qualeGeneratore
        Qualsiasi
        PDC
        Biomassa
    End Enum
    ''' <summary>
    ''' Raised at the end of every Registra that gets past its guard, with the updated generator as
    ''' sender.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing and abilitaDisabilita does nothing;
    ''' new_load sets it so that change events fired by assigning SelectedIndex do not save
    ''' half-loaded values.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Replaced by a fresh database read on every EsponiGeneratori call.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    ''' <summary>
    ''' Under On Error Resume Next any failing step here is skipped and construction continues with
    ''' the next line.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione Windows Form.
        On Error Resume Next  '15740)evidenzia fluido 2
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            clWizardImpianti_Helper.sistemaServizi(Me.cmbServizi)
            clWizardImpianti_Helper.sistemaUI(Me.cmbUI)
            ' Drops the last entry that sistemaUI added, so cmbUI starts with one option fewer
            ' than the helper provides.
            Me.cmbUI.Items.RemoveAt(Me.cmbUI.Items.Count - 1) 'rimuovi 'se una zona serve...
            ' Runs before the service list is trimmed, so the generator list is first filtered
            ' with whatever index cmbServizi holds at this point.
            EsponiGeneratori()
            If Not TERMOLOG.Archivi.ClGlobal.edificio Is Nothing Then
                ' When the building's centralised ACS flag differs from its centralised
                ' riscaldamento flag, the combined entry at index HC (2, the last of three) is
                ' removed.
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS <> TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    Me.cmbServizi.Items.RemoveAt(CInt(servizioBase.HC))
                End If
            End If
            clWizardImpianti_Helper.sistemaTooltip(Me.ToolTip1, Me)

            'SPOT
            Me.btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            Me.btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

        End If

    End Sub


    ''' <summary>
    ''' Rebuilds cmbUI from designer items. Index 0 gives ComboItem8, ComboItem9, ComboItem12 and
    ''' any other index gives ComboItem9, ComboItem12, ComboItem16, so the same cmbUI position means
    ''' different things; MappaUI reads both combos for that reason.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged
        'centralizzato / fabbricato autonomo
        On Error Resume Next  '15740)evidenzia fluido 2
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        If (cmbTACEN.SelectedIndex = 0) Then
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            'centralizzato
            cmbUI.Items.AddRange(New Object() {ComboItem8, ComboItem9, ComboItem12}) 'copia e incolla modificato da baseItem  !!!
            'tutti,zona,un gruppo
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            'autonomo
            cmbUI.Items.AddRange(New Object() {ComboItem9, ComboItem12, ComboItem16})
        End If
        cmbUI.EndUpdate()
        abilitaDisabilita()
    End Sub

    Private Sub cmbServizi_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub

    ''' <summary>
    ''' Any selection change in these combos only re-evaluates which controls are enabled or
    ''' visible; saving happens on LostFocus or on commit.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerminale.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Leaving any editing control saves at once, so values reach generatoreDiCalore without an
    ''' explicit confirm.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerminale.LostFocus, cmbServizi.LostFocus, cmbUI.LostFocus, cmbGeneratore.LostFocus, txtPotenza.LostFocus, txtNumEmettitori.LostFocus, txtVolume.LostFocus, cmbRipartisci.LostFocus
        'qui la registrazione deve partire subito se ho scelto 'solo center' (tutto nessuna unità)
        Registra()
    End Sub

    ''' <summary>
    ''' Serves three senders. The archive menu item opens a selection dialog limited to water-based
    ''' district heating. The two buttons save first and then, if the helper allows it, open the
    ''' connection editor.
    ''' </summary>
    Private Sub btnUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUI.Click, btnTerm.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next  '15740)evidenzia fluido 2

        If sender Is ArchivioToolStripMenuItem Then
            Dim sel As New frmArchivio_Generatori_Seleziona
            sel.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Teleriscaldamento
            sel.CtrArchivio_Generatori_Seleziona1.acqua = True

            ' mostraSpot and nascondiSpot bracket every modal dialog; each exit path raises both.
            RaiseEvent mostraSpot()
            sel.ShowDialog()

            If sel.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(sel.idSelezione, cmbGeneratore)
                ' The combo holds only generators matching the current service, so an archive
                ' choice for another service is not found and leaves no selection.
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Registra()
            End If
            sel.Dispose()
            RaiseEvent nascondiSpot()
            Exit Sub

        End If

        ' Registra returns False while loading or with no generator selected; in that case the
        ' connection editor is not opened.
        If Not Registra() Then Exit Sub

        RaiseEvent mostraSpot()
        If clWizardImpianti_Helper.attivaRichiestaConnessioni() Then
            ' The first argument tells the editor whether it was opened from the terminal button;
            ' the last is True when cmbTACEN is at index 1.
            clWizardImpianti_Helper.UIModifica(sender Is btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTACEN.SelectedIndex = 1)
        End If

        RaiseEvent nascondiSpot()
    End Sub

#Region "controllo numeri"
    ''' <summary>
    ''' A typed '.' (46) or ',' (44) is replaced by Programma.Sep_Dec before Decimali decides
    ''' whether to reject the key. With ',' as separator, typing '.' inserts ','.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenza.KeyPress, txtVolume.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    ''' <summary>
    ''' Keeps the volume labels greyed in step with the text box.
    ''' </summary>
    Private Sub txtVolume_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub

    Private Sub cmbRicircolo_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTerminale.EnabledChanged, cmbRipartisci.EnabledChanged
        Label8.Enabled = cmbTerminale.Enabled
        Label13.Enabled = cmbRipartisci.Enabled
    End Sub
#End Region

    ''' <summary>
    ''' For Aggiungi the id stays 0; for Modifica it is the archive id in Item2 of the selected
    ''' tuple, the same field Registra stores as idArchivio.
    ''' </summary>
    Private Sub SymbolBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next  '15740)evidenzia fluido 2
        Dim id As Integer
        If sender Is ModificaToolStripMenuItem Then
            Dim t As Tuple(Of String, Integer, Integer, Integer, Single) = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            Dim idarch As Integer = t.Item2
            id = idarch
        End If
        RaiseEvent mostraSpot()
        Dim p As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.teleriscaldamento, id)
        ' Only on OK is the list reloaded and the saved generator reselected by the id the form
        ' returns.
        If p.ShowDialog = DialogResult.OK Then
            EsponiGeneratori()
            clWizardImpianti_Helper.trovaGeneratoreInCombo(p.id, cmbGeneratore)
            Registra()
        End If
        p.Dispose()
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScegliGen.Click
        ' Point (0, Height) in button coordinates is its bottom-left corner, so the menu drops
        ' down directly under the button.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    ''' <summary>
    ''' Reconciles terminals with the new grouping, opens the connection editor when a specific
    ''' grouping is mapped (MappaUI &gt; 0) or terminals are at index 4 or above, then reconciles
    ''' again because the editor may have changed the connections.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted 'bug 11879
        'Svuota le connessioni
        On Error Resume Next  '15740)evidenzia fluido 2
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        If clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI) > 0 Then 'bug 11726 cambio scelta unita
            Call btnUI_Click(btnUI, e)
        Else
            If Me.cmbTerminale.SelectedIndex >= 4 Then Call btnUI_Click(btnUI, e)
        End If
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub

    ''' <summary>
    ''' Terminal types below index 4 need no connection editing; from 4 upward the editor opens as
    ''' if btnTerm were pressed.
    ''' </summary>
    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If Me.cmbTerminale.SelectedIndex < 4 Then Exit Sub
        btnUI_Click(btnTerm, e)

    End Sub

#Region "Popola controlli e controlli"
    ''' <summary>
    ''' Order matters. Services are set before EsponiGeneratori because the list is filtered by
    ''' service. cmbTACEN is set to 0 before deMappaUI, because its change handler rebuilds cmbUI
    ''' and the mapping depends on cmbTACEN.
    ''' </summary>
    Public Sub new_load()
        'generico
        pEsci = True
        Me.cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        EsponiGeneratori()
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, Me.cmbGeneratore)
        Me.cmbTACEN.SelectedIndex = 0
        'unita autonoma 17621
        Me.cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(Me.cmbTACEN, generatoreDiCalore.connessione)
        Me.cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        Me.chkValvole.Checked = generatoreDiCalore.termostatiche
        Me.txtNumEmettitori.Value = generatoreDiCalore.numTerminali
        Me.cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        ' ripartito True maps to index 1 and False to index 0, matching the test in Registra.
        Me.cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        ' Formatted with two decimals in the current culture, e.g. 12.5 becomes "12.50".
        Me.txtPotenza.Text = generatoreDiCalore.Potenza.ToString("N2")
        Me.txtVolume.Text = generatoreDiCalore.volServito
        pEsci = False
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Copies the generator tuple, then the control values, into generatoreDiCalore. Potenza is
    ''' first taken from tuple Item5 and then overwritten from txtPotenza, so the typed value wins:
    ''' archive 24 and text "30" store 30.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next  '15740)evidenzia fluido 2
        If pEsci OrElse Me.cmbGeneratore.SelectedItem Is Nothing Then Return False
        Dim v As Tuple(Of String, Integer, Integer, Integer, Single) = CType(Me.cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
        generatoreDiCalore.idArchivio = v.Item2
        generatoreDiCalore.Potenza = v.Item5
        generatoreDiCalore.Text = v.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
        generatoreDiCalore.Descrizione = "Teleriscaldamento"
        generatoreDiCalore.Servizi = Me.cmbServizi.SelectedIndex
        generatoreDiCalore.numero = 1
        generatoreDiCalore.tipoimpianto = Me.cmbTACEN.SelectedIndex
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI)
        generatoreDiCalore.tipoTerminali = Me.cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = Me.chkValvole.Checked
        generatoreDiCalore.numTerminali = Me.txtNumEmettitori.Value

        generatoreDiCalore.ripartito = (Me.cmbRipartisci.SelectedIndex = 1)
        ' If the text does not convert to a number, the error is skipped by Resume Next and the
        ' archive power set above remains.
        generatoreDiCalore.Potenza = Me.txtPotenza.Text
        If generatoreDiCalore.ripartito Then
            generatoreDiCalore.volServito = Me.txtVolume.Text
        Else
            ' Without ripartizione the served volume is stored as 0, whatever txtVolume shows.
            generatoreDiCalore.volServito = 0
        End If
        generatoreDiCalore.installazione = Me.cmbInstallazione.SelectedIndex

        'vado avanti,metto le connessioni automaticamente e aggiorno
        If generatoreDiCalore.Terminali Is Nothing Then
            generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore()
        End If

        'devo aggiornare le connessioni se ho già delle connessioni definite
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' Supply and return temperatures are derived from the service and terminal indices, so
        ' this runs after both are stored.
        clWizardImpianti_Helper.getTemperatureMandataRitorno(Me.cmbServizi.SelectedIndex, Me.cmbTerminale.SelectedIndex, generatoreDiCalore)
        Registra = True

        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
    End Function
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure; avverti decides whether the
    ''' message is shown or only False is returned.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean
        Dim descrizione As String = ""
        Dim pot As Single

        If generatoreDiCalore Is Nothing Then
            descrizione = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            descrizione = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(cmbServizi) Then
            descrizione = "Seleziona i servizi coperti dalla centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(cmbTerminale) Then
            descrizione = "Seleziona i terminali"
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(cmbGeneratore) Then
            descrizione = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If
        ' Non-numeric text leaves pot at 0, so "abc" fails just like "0" or "-5".
        If IsNumeric(Me.txtPotenza.Text) Then pot = Me.txtPotenza.Text
        If pot <= 0 Then
            If avverti Then clWizardImpianti_Helper.Avverti("La potenza della sottostazione è necessaria")
            Return False
        End If

        descrizione = clWizardImpianti_Helper.ControllaServizi(Me.cmbServizi.SelectedIndex)
        If descrizione <> "" Then
            If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
            Return False
        End If

        ' The volume is checked only when ripartizione is both enabled and chosen (index 1).
        If Me.cmbRipartisci.Enabled AndAlso Me.cmbRipartisci.SelectedIndex = 1 Then
            Dim volServito As Single
            If IsNumeric(Me.txtVolume.Text) Then volServito = Me.txtVolume.Text
            If volServito <= 0 Then
                descrizione = "Il volume di ripartizione della centrale non è corretto."
                If avverti Then clWizardImpianti_Helper.Avverti(descrizione)
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Derives enabled and visible states from the current selections. Valves show for terminal
    ''' indices 0, 4 and 5, and the emitter count shows for 2, 3 and 5, both only while the terminal
    ''' combo is enabled.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next  '15740)evidenzia fluido 2
        If pEsci Then Exit Sub
        ' Terminals are disabled when the service at index C (1) is chosen.
        cmbTerminale.Enabled = (Me.cmbServizi.SelectedIndex <> servizioBase.C) 'combo terminali

        Dim visibleComboTerminale = (Me.cmbTerminale.SelectedIndex = 0 OrElse Me.cmbTerminale.SelectedIndex = 4 OrElse Me.cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        chkValvole.Visible = visibleComboTerminale

        'num. terminali
        Dim esponinumterm As Boolean = (Me.cmbTerminale.SelectedIndex = 2 Or Me.cmbTerminale.SelectedIndex = 3 Or Me.cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = esponinumterm
        txtNumEmettitori.Visible = esponinumterm

        Select Case Me.cmbServizi.SelectedIndex
            Case servizioBase.H
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case servizioBase.C
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case servizioBase.HC 'questa volta sceglie solo acs
                ' For the combined service both building flags are joined with And.
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        End Select
        ' Grouping choices need a selected generator and more than one zone.
        cmbUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1) AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1) AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        'bug 11726 se non ho le zone multiple la combo è disabilitata
        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then Me.cmbUI.SelectedIndex = 0
        ' Overrides the value set two lines above: the button also needs a specific grouping
        ' (MappaUI > 0).
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI) > 0

        'bug 11879
        btnTerm.Enabled = cmbUI.Enabled AndAlso (cmbTerminale.SelectedIndex >= 4)

        'ripartizione volume (solo se centralizzato)
        Select Case Me.cmbServizi.SelectedIndex
            Case servizioBase.H
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case servizioBase.C
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case servizioBase.HC 'questa volta sceglie solo acs
                esponinumterm = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        End Select

        ' Ripartizione follows the building's centralised flags for the chosen service; the volume
        ' box additionally needs a ripartizione index above 0.
        cmbRipartisci.Enabled = esponinumterm
        txtVolume.Enabled = esponinumterm AndAlso cmbRipartisci.SelectedIndex > 0

    End Sub
    ''' <summary>
    ''' Reads generators from the database on every call and fills cmbGeneratore with water-based
    ''' district-heating units for the current service index. Callers that need a selection look it
    ''' up again afterwards with trovaGeneratoreInCombo.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori2(Me.cmbGeneratore, Me.Generatori, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.acqua, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Teleriscaldamento, Me.cmbServizi.SelectedIndex, 0)
    End Sub
    ''' <summary>
    ''' Raised immediately before each modal dialog opens; nascondiSpot follows when it closes.
    ''' </summary>
    Public Event mostraSpot()
    Public Event nascondiSpot()
End Class
