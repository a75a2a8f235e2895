' Hosts the step of the plant wizard that configures a fuel-fired water boiler. The step fills the
' generator and storage-tank combos from the database, loads `generatoreDiCalore` into the
' controls through `new_load`, and keeps control enabling consistent in `abilitaDisabilita`. It
' writes the controls back through `Registra`, which runs on almost every lost focus or committed
' selection. `Controllo` validates the step. The shared `pEsci` flag stops both `Registra` and
' `abilitaDisabilita` while `new_load` fills the controls, so `new_load` must run before the
' controls are edited.
Imports DevComponents.Editors
Imports TERMOLOG.Archivi.Elementi

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


''' <summary>
''' User control for one boiler generator; the host must assign `impianto` and `generatoreDiCalore`
''' before calling `new_load`.
''' </summary>
Public Class ctrWizardImpianti_Caldaia

    ''' <summary>
    ''' Raised around every modal dialog opened from this control, in the pair mostraSpot then
    ''' nascondiSpot.
    ''' </summary>
    Public Event mostraSpot()
    Public Event nascondiSpot()
    ''' <summary>
    ''' Raised at the end of a successful `Registra`, with the updated generator as sender.
    ''' </summary>
    Public Event Aggiorna(sender As Object, e As EventArgs)


    ''' <summary>
    ''' While True, `Registra` returns False and `abilitaDisabilita` does nothing; only `new_load`
    ''' sets and clears it.
    ''' </summary>
    Private pEsci As Boolean


    ''' <summary>
    ''' Its `perAPESmart` flag locks the plant-type combo and derives its value from the building.
    ''' </summary>
    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Generator object read by `new_load` and written by `Registra`; its Terminali and Connessioni
    ''' lists are also edited by the helper calls.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Last generator list read from the database, used to fill cmbGeneratore.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    ''' <summary>
    ''' Last storage list read from the database, used to fill cmbAccumulo.
    ''' </summary>
    Private Accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo

    ''' <summary>
    ''' Errors are ignored so that a failing database read or resource load still leaves a usable
    ''' control.
    ''' </summary>
    Public Sub New()
        On Error Resume Next

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        If Not Me.DesignMode Then
            Me.EsponiGeneratori()
            Me.EsponiAccumuli()
            clWizardImpianti_Helper.sistemaServizi(cmbServizi)
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            ' Runs only when exactly one of the heating and hot-water centralization flags is set;
            ' 2 is the cmbServizi index that the rest of the file ties to both flags.
            If ClGlobal.edificio IsNot Nothing AndAlso (ClGlobal.edificio.CENTRALIZZATO_ACS Xor ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) Then
                cmbServizi.Items.Remove(2)
            End If
            clWizardImpianti_Helper.sistemaTooltip(Me.ToolTip1, Me)
            btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)
            Me.ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds cmbUI because its item order depends on the plant type. For a centralized plant the
    ''' list is items 8, 9, 12; otherwise it is 9, 12, 16. The same index therefore means different
    ''' things, which is why `MappaUI` and `deMappaUI` take both combos.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        If cmbTACEN.SelectedIndex = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.Centralizzato Then
            Me.ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12})
        Else
            Me.ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        End If
        cmbUI.EndUpdate()
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' When storage is switched on and no tank is chosen, the first tank is preselected so
    ''' `Registra` has one to read.
    ''' </summary>
    Private Sub cmbConAccumulo_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        If Me.cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedIndex = -1 Then
            cmbAccumulo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' After a selection the list is reloaded before the tank is located, so a tank just added in
    ''' the archive can be found. `Registra` then stores it.
    ''' </summary>
    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next
        Dim f As New frmArchivio_Accumuli_Seleziona()
        RaiseEvent mostraSpot()
        f.ShowDialog()
        ' An idSelezione of zero means the dialog closed without a choice, so nothing changes.
        If f.idSelezione <> 0 Then
            EsponiAccumuli()
            clWizardImpianti_Helper.trovaAccumuloInCombo(f.idSelezione, cmbAccumulo)
            Registra()
        End If
        f.Dispose()
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub cmbConAccumulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Hides the tooltip on the focused generator or connection combo so it does not cover the
    ''' list.
    ''' </summary>
    Private Sub cmbUI_GotFocus(sender As Object, e As System.EventArgs) Handles cmbGeneratore.GotFocus, cmbUI.GotFocus
        Me.ToolTip1.Hide(CType(sender, Control))

    End Sub

    Private Sub cmbUI_LostFocus(sender As Object, e As System.EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        Me.ToolTip1.Hide(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' Any selection change on these combos only recomputes enabling; values are stored later by
    ''' the lost-focus handler.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbServizi.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbBAtteria.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged, cmbRicircolo.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Every edit is saved when its control loses focus; during `new_load` this does nothing
    ''' because `Registra` returns early.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbServizi.LostFocus, cmbGeneratore.LostFocus, cmbBAtteria.LostFocus, cmbUI.LostFocus, cmbTerminale.LostFocus, cmbRicircolo.LostFocus, txtPotenzaPompe.LostFocus, txtRicircolo.LostFocus, txtVolume.LostFocus, cmbRipartisci.LostFocus, txtNumEmettitori.LostFocus, txtNumCaldaie.LostFocus, cmbConAccumulo.LostFocus, cmbAccumulo.LostFocus
        Registra()
    End Sub


    ''' <summary>
    ''' Shared by three senders. The archive menu picks a generator from the archive. btnTerm and
    ''' btnUI both save the step and then open the helper's connection editor, passing True as the
    ''' first argument only for btnTerm.
    ''' </summary>
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click, btnTerm.Click
        On Error Resume Next
        If sender Is Me.ArchivioToolStripMenuItem Then
            Dim f As New frmArchivio_Generatori_Seleziona()
            ' The archive dialog is limited to combustion generators that heat water, matching the
            ' filter used in `EsponiGeneratori`.
            f.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
            f.CtrArchivio_Generatori_Seleziona1.acqua = True
            RaiseEvent mostraSpot()
            f.ShowDialog()
            If f.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(f.idSelezione, cmbGeneratore)
                ' The generator list is also filtered by the chosen service. A picked generator
                ' that is missing after reload leaves index -1, and the user is warned.
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")

                End If
                Registra()
            End If
            f.Dispose()
            RaiseEvent nascondiSpot()
        ElseIf sender Is btnTerm Then
            ' The connection editor only opens if `Registra` succeeded, so it works on the values
            ' currently shown in the controls.
            If Registra() Then
                RaiseEvent mostraSpot()
                If clWizardImpianti_Helper.attivaRichiestaConnessioni Then
                    Call clWizardImpianti_Helper.UIModifica(sender Is Me.btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTACEN.SelectedIndex = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo)
                End If


                RaiseEvent nascondiSpot()
            End If
        Else
            If Registra() Then
                RaiseEvent mostraSpot()
                If clWizardImpianti_Helper.attivaRichiestaConnessioni Then
                    Call clWizardImpianti_Helper.UIModifica(sender Is Me.btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTACEN.SelectedIndex = clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo)
                End If
                RaiseEvent nascondiSpot()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared numeric filter for the pump, recirculation and volume fields.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenzaPompe.KeyPress, txtRicircolo.KeyPress, txtVolume.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then ' il carattere premuto è il 46 (punto) o 44 (virgola)
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CType(Programma.Sep_Dec, Char)
            End If
        End If
        ' Handled True discards the key, so only characters accepted by the decimal helper reach
        ' the text box.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))
    End Sub


    ''' <summary>
    ''' Stores the generator as soon as the user commits a pick, without waiting for lost focus.
    ''' </summary>
    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    ''' <summary>
    ''' These `EnabledChanged` handlers keep the caption labels greyed in step with their input
    ''' controls.
    ''' </summary>
    Private Sub txtRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles txtRicircolo.EnabledChanged
        Me.Label11.Enabled = txtRicircolo.Enabled
        Me.Label12.Enabled = txtRicircolo.Enabled
    End Sub
    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Me.Label14.Enabled = txtVolume.Enabled
        Me.Label15.Enabled = txtVolume.Enabled
    End Sub
    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbTerminale.EnabledChanged, cmbRicircolo.EnabledChanged, cmbRipartisci.EnabledChanged
        Me.Label8.Enabled = cmbTerminale.Enabled
        Me.Label10.Enabled = cmbRicircolo.Enabled
        Me.Label13.Enabled = cmbRipartisci.Enabled
    End Sub

    ''' <summary>
    ''' Terminals and connections are made consistent before and after the possible editor. A
    ''' connection choice mapping above zero always opens the editor. Mapping zero opens it only
    ''' when the terminal index is 4 or more.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI) > 0 Then
            Call btnUI_Click(btnUI, e)
        Else
            If Me.cmbTerminale.SelectedIndex >= 4 Then
                Call btnUI_Click(btnUI, e)
            End If
        End If
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub


    ''' <summary>
    ''' A terminal index of 4 or more opens the connection editor in terminal mode.
    ''' </summary>
    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted
        On Error Resume Next
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If Me.cmbTerminale.SelectedIndex >= 4 Then
            Call btnUI_Click(btnTerm, e)
        End If
    End Sub

    Private Sub txtPotenzaPompe_EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Me.Label1.Enabled = txtPotenzaPompe.Enabled
        Me.Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub

    ''' <summary>
    ''' Lets the helper decide on mouse-wheel input over these combos.
    ''' </summary>
    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbServizi.MouseWheel, cmbGeneratore.MouseWheel, cmbBAtteria.MouseWheel, cmbUI.MouseWheel, cmbTerminale.MouseWheel, cmbInstallazione.MouseWheel, cmbRicircolo.MouseWheel, cmbRipartisci.MouseWheel, cmbTACEN.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' The generator list is filtered by the service index, so a service change must refill it.
    ''' </summary>
    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        Me.EsponiGeneratori()
    End Sub

    ''' <summary>
    ''' Edit and Add share this handler. For Edit, the id comes from Item2 of the selected tuple.
    ''' For Add, idG stays 0, which the form takes as a new generator.
    ''' </summary>
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim idG As Integer
        If sender Is Me.ModificaToolStripMenuItem Then
            With CType(cmbGeneratore.SelectedItem, System.Tuple(Of String, Integer, Integer, Integer, Single))
                idG = .Item2
            End With
        End If
        RaiseEvent mostraSpot()
        Using fG As New frmSingoloGeneratore(folderTemp, idG)
            ' A new generator starts with generation system index 1 preselected in the form.
            If idG = 0 Then fG.cmbSistemaGenerazione.SelectedIndex = 1
            If fG.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(fG.idGen, cmbGeneratore)
                Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        Me.ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    ''' <summary>
    ''' Loads the generator into the controls. The order matters: services come before
    ''' `EsponiGeneratori` because the list is filtered by service. The plant type comes before
    ''' cmbUI because changing it rebuilds cmbUI's items. cmbUI is set through `deMappaUI`.
    ''' </summary>
    Public Sub new_load()
        pEsci = True
        Me.cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        Me.EsponiGeneratori()
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, Me.cmbGeneratore)
        ' Battery index: 0 when Batteria is False, 1 for cascade, 2 for any other mode. `Registra`
        ' reverses this, so index 2 is saved as PARALLELO.
        Me.cmbBAtteria.SelectedIndex = IIf(Not generatoreDiCalore.Batteria, 0, IIf(generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, 1, 2))

        Me.txtNumCaldaie.Value = generatoreDiCalore.numero
        ' For APESmart the plant type is not taken from the generator but from the building's
        ' heating centralization flag.
        If impianto.perAPESmart Then
            Me.cmbTACEN.SelectedIndex = IIf(ClGlobal.edificio.CENTRALIZZATO_Riscaldamento, clWizardImpianti_Generatore.E_TIPO_IMPIANTO.Centralizzato, clWizardImpianti_Generatore.E_TIPO_IMPIANTO.termoautonomo)
        Else

            Me.cmbTACEN.SelectedIndex = CInt(generatoreDiCalore.tipoimpianto)
        End If
        Me.cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(Me.cmbTACEN, generatoreDiCalore.connessione)

        Me.cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        Me.chkValvole.Checked = generatoreDiCalore.termostatiche
        Me.txtNumEmettitori.Value = generatoreDiCalore.numTerminali
        Me.txtPotenzaPompe.Text = generatoreDiCalore.wpompe

        Me.cmbRicircolo.SelectedIndex = IIf(generatoreDiCalore.ricircolo, 1, 0)
        Me.txtRicircolo.Text = generatoreDiCalore.wricircolo
        Me.cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        Me.cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        Me.txtVolume.Text = generatoreDiCalore.volServito

        ' An idAccumulo above zero means a tank is linked, so storage is turned on and the tank
        ' located.
        If generatoreDiCalore.idAccumulo > 0 Then
            Me.cmbConAccumulo.SelectedIndex = 1

            clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, Me.cmbAccumulo)
        Else
            Me.cmbConAccumulo.SelectedIndex = 0
            Me.cmbAccumulo.SelectedIndex = -1
        End If

        ' Enabling is computed once, after all values are in place.
        pEsci = False
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Copies the controls into `generatoreDiCalore`, repairs its terminal and connection lists,
    ''' derives temperatures and raises `Aggiorna`. It returns False without changes while loading,
    ''' with no generator selected, or with no connection chosen.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If pEsci OrElse Me.cmbGeneratore.SelectedItem Is Nothing OrElse Me.cmbUI.SelectedIndex = -1 Then Return False
        ' Combo items are tuples: Item1 name, Item2 archive id, Item3 type flag, Item4 volume and
        ' Item5 a numeric value (power for generators, kboll for tanks).
        Dim t As Tuple(Of String, Integer, Integer, Integer, Single)
        t = CType(Me.cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
        generatoreDiCalore.idArchivio = t.Item2
        generatoreDiCalore.Potenza = t.Item5
        'potenza
        generatoreDiCalore.Text = t.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Caldaia
        ' An Item3 of 1 gives "Caldaia a condensazione"; any other value gives "Caldaia standard".
        generatoreDiCalore.Descrizione = "Caldaia " & IIf(t.Item3 = 1, "a condensazione", "standard")

        generatoreDiCalore.Servizi = CType(Me.cmbServizi.SelectedIndex, clWizardImpianti_Generatore.E_SERVIZI)
        generatoreDiCalore.Batteria = (Me.cmbBAtteria.SelectedIndex > 0)
        ' Index 1 saves CASCATA; any other index saves PARALLELO, while index 0 also clears
        ' Batteria above.
        generatoreDiCalore.funzionamento = CType(IIf(Me.cmbBAtteria.SelectedIndex = 1, clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO), clWizardImpianti_Generatore.E_FUNZIONAMENTO)
        generatoreDiCalore.numero = Me.txtNumCaldaie.Value

        generatoreDiCalore.tipoimpianto = Me.cmbTACEN.SelectedIndex
        ' Stores the mapped connection code, not the raw cmbUI index, since the index meaning
        ' depends on the plant type.
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI)

        generatoreDiCalore.tipoTerminali = Me.cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = Me.chkValvole.Checked
        generatoreDiCalore.numTerminali = Me.txtNumEmettitori.Value
        ' Disabled or switched-off fields are saved as 0, so stale text from a previous choice is
        ' not kept.
        If Me.txtPotenzaPompe.Enabled Then
            generatoreDiCalore.wpompe = Me.txtPotenzaPompe.Text
        Else
            generatoreDiCalore.wpompe = 0
        End If
        generatoreDiCalore.ricircolo = Me.cmbRicircolo.SelectedIndex = 1
        If generatoreDiCalore.ricircolo Then
            generatoreDiCalore.wricircolo = Me.txtRicircolo.Text
        Else
            generatoreDiCalore.wricircolo = 0
        End If
        generatoreDiCalore.ripartito = Me.cmbRipartisci.SelectedIndex = 1
        If generatoreDiCalore.ripartito Then
            generatoreDiCalore.volServito = Me.txtVolume.Text
        Else
            generatoreDiCalore.volServito = 0
        End If
        generatoreDiCalore.installazione = Me.cmbInstallazione.SelectedIndex
        ' A tank is stored only if storage is enabled, turned on and a tank is selected; otherwise
        ' its id, kboll and volume are cleared.
        If Me.cmbConAccumulo.Enabled AndAlso Me.cmbConAccumulo.SelectedIndex = 1 AndAlso Not Me.cmbAccumulo.SelectedItem Is Nothing Then
            t = CType(Me.cmbAccumulo.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            generatoreDiCalore.idAccumulo = t.Item2
            generatoreDiCalore.kboll = t.Item5
            generatoreDiCalore.volAccumulo = t.Item4
        Else
            generatoreDiCalore.idAccumulo = Nothing
            generatoreDiCalore.kboll = 0
            generatoreDiCalore.volAccumulo = 0
        End If

        ' With no connections yet, both lists are built from the connection choice and terminal
        ' type. Otherwise the existing lists are only checked against the terminal type.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Call clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI), Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Call clWizardImpianti_Helper.Terminali_ControllaCoerenza(Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)

            Call clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(Me.cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If
        ' Supply and return temperatures are derived from the service and terminal indices after
        ' the lists are settled.
        Call clWizardImpianti_Helper.getTemperatureMandataRitorno(Me.cmbServizi.SelectedIndex, Me.cmbTerminale.SelectedIndex, generatoreDiCalore)
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
        Return True
    End Function

    ''' <summary>
    ''' Validates the step in a fixed order and returns False at the first failure. When avverti is
    ''' True, the matching message is shown.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean
        Dim e As String = ""
        If generatoreDiCalore Is Nothing Then
            e = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbUI) Then
            e = "Seleziona a chi è collegata la centrale"
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbServizi) Then
            e = "Seleziona i servizi coperti dalla centrale"
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbTerminale) Then
            e = "Seleziona i terminali"
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbGeneratore) Then
            e = "Seleziona il generatore"
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If

        ' An empty string from the helper means the chosen service passes.
        e = clWizardImpianti_Helper.ControllaServizi(Me.cmbServizi.SelectedIndex)
        If e <> "" Then
            If avverti Then
                clWizardImpianti_Helper.Avverti(e)
            End If
            Return False
        End If
        ' For Lombardy, a combined service (index 2) with more than one boiler in mode index 2,
        ' which `Registra` saves as PARALLELO, is rejected.
        If ClGlobal.prog.IsLombardia = True Then
            If Me.cmbBAtteria.Enabled AndAlso Me.cmbBAtteria.SelectedIndex = 2 AndAlso Me.txtNumCaldaie.Value > 1 AndAlso Me.cmbServizi.SelectedIndex = 2 Then
                e = "Il motore CENED+2 ammette il calcolo di un solo generatore in caso di servizio combinato"
                If avverti Then
                    clWizardImpianti_Helper.Avverti(e)
                End If
                Return False
            End If
        End If
        ' With splitting on, the volume must parse to a number above zero; text such as "abc"
        ' becomes 0 and fails.
        If Me.cmbRipartisci.Enabled AndAlso Me.cmbRipartisci.SelectedIndex = 1 Then
            Dim vol As Single
            If Not Single.TryParse(Me.txtVolume.Text, vol) Then vol = 0
            If vol <= 0 Then
                e = "Il volume di ripartizione della centrale non è corretto."
                If avverti Then
                    clWizardImpianti_Helper.Avverti(e)
                End If
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Recomputes enabling and visibility from the current selections and may reset some values.
    ''' Later lines deliberately override earlier ones for btnUI and cmbRipartisci.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next

        If pEsci Then Exit Sub

        Dim b As Boolean = Me.cmbBAtteria.SelectedIndex > 0
        Me.txtNumCaldaie.Enabled = b
        Me.lblCaldaie.Enabled = b
        If b And Me.txtNumCaldaie.Value = 1 Then
            Me.txtNumCaldaie.Value = 2
        End If

        Dim bGen As Boolean = (Me.cmbGeneratore.SelectedIndex <> -1)
        Me.cmbTACEN.Enabled = bGen AndAlso Not impianto.perAPESmart
        ' With a single zone the connection choice is locked and forced to its first entry.
        Me.cmbUI.Enabled = bGen AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = bGen AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            Me.cmbUI.SelectedIndex = 0
        End If
        ' Overrides the assignment above: btnUI also requires a connection code above zero.
        Me.btnUI.Enabled = Me.cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI) > 0


        Me.cmbBAtteria.Enabled = bGen
        Me.cmbRipartisci.Enabled = bGen
        Me.cmbInstallazione.Enabled = bGen

        ' Terminals are disabled for service index 1 or while no connection is chosen.
        Me.cmbTerminale.Enabled = bGen AndAlso Me.cmbServizi.SelectedIndex <> 1 AndAlso Me.cmbUI.SelectedIndex >= 0


        ' After the next line's And, the valve checkbox shows only for an enabled terminal combo
        ' at index 0, 4 or 5.
        b = (Me.cmbTerminale.Enabled AndAlso Me.cmbTerminale.SelectedIndex = 0 OrElse Me.cmbTerminale.SelectedIndex = 4) OrElse
                     Me.cmbTerminale.SelectedIndex = 5
        b = b And Me.cmbTerminale.Enabled
        Me.chkValvole.Visible = b
        ' The emitter count is shown only for an enabled terminal combo at index 2, 3 or 5.
        b = (Me.cmbTerminale.SelectedIndex = 2 Or Me.cmbTerminale.SelectedIndex = 3 Or Me.cmbTerminale.SelectedIndex = 5) And Me.cmbTerminale.Enabled
        Me.lblNumTerm.Visible = b
        Me.txtNumEmettitori.Visible = b

        ' Pump power is editable only if the building centralizes the services the chosen index
        ' covers; index 2 needs both flags.
        Select Case Me.cmbServizi.SelectedIndex
            Case 0
                b = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                b = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                b = ClGlobal.edificio.CENTRALIZZATO_ACS And ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        End Select


        Me.txtPotenzaPompe.Enabled = b

        Me.cmbAccumulo.Enabled = Me.cmbConAccumulo.SelectedIndex = 1
        Me.cmbConAccumulo.Enabled = bGen
        Me.btnScegliAccumulo.Enabled = Me.cmbConAccumulo.SelectedIndex = 1
        ' A disabled storage combo or storage off clears the tank selection, so `Registra` stores
        ' no tank.
        If Not Me.cmbConAccumulo.Enabled Then
            Me.cmbConAccumulo.SelectedIndex = 0
            Me.cmbAccumulo.SelectedIndex = -1
        Else
            If Me.cmbConAccumulo.SelectedIndex = 0 Then
                Me.cmbAccumulo.SelectedIndex = -1
            End If
        End If

        If Me.cmbBAtteria.SelectedIndex = 0 Then Me.txtNumCaldaie.Value = 1

        ' The terminal button follows cmbUI enabling and needs a terminal index of 4 or more.
        Me.btnTerm.Enabled = Me.cmbUI.Enabled AndAlso Not Me.cmbTerminale.SelectedIndex < 4

        ' Recirculation needs a service index of 1 or more and centralized hot water; its power
        ' field also needs recirculation turned on.
        Me.cmbRicircolo.Enabled = Me.cmbServizi.SelectedIndex >= 1 AndAlso ClGlobal.edificio.CENTRALIZZATO_ACS
        Me.txtRicircolo.Enabled = Me.cmbRicircolo.Enabled AndAlso Me.cmbRicircolo.SelectedIndex > 0
        ' Splitting uses the same building-flag rule as pump power, combined with a selected
        ' generator, and replaces the earlier bGen-only setting.
        Select Case Me.cmbServizi.SelectedIndex
            Case 0
                b = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                b = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                b = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_ACS
        End Select
        b = b And bGen
        Me.cmbRipartisci.Enabled = b
        Me.txtVolume.Enabled = b AndAlso Me.cmbRipartisci.SelectedIndex > 0

    End Sub
    ''' <summary>
    ''' Reloads all generators and lists only water-heating combustion units for the current service
    ''' index.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Me.Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori2(Me.cmbGeneratore, Me.Generatori, Generatore.E_FLUIDO.acqua, Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, Me.cmbServizi.SelectedIndex, 0)
    End Sub
    ''' <summary>
    ''' Reloads the tank archive and refills cmbAccumulo.
    ''' </summary>
    Private Sub EsponiAccumuli()
        Me.Accumuli = clWizardImpianti_Helper.leggiAccumuliDaDB(True)
        clWizardImpianti_Helper.riempiComboAccumuli(Me.cmbAccumulo, Me.Accumuli, 99)
    End Sub


End Class
