' Lets the user edit one generator of a plant wizard, the object in generatoreDiCalore, which
' Registra always saves with Tipo AriaPrimaria. The combos choose the generator type, the service,
' what the plant serves, the terminals, the ventilation and the distribution. new_load copies the
' model into the controls while pEsci is True, so handlers fired by those assignments neither
' write back nor re-enable controls. Registra copies the controls back into the model and raises
' Aggiorna. EsponiGeneratori rebuilds the generator list from the database, filtered by the fluid
' and system that getFluidoESistema derives from the type combo and soloPDC. Modal dialogs are
' wrapped in mostraSpot and nascondiSpot.
Imports TERMOLOG.Archivi

Public Class ctrWizardImpianti_AriaPrimaria

    ''' <summary>
    ''' Raised only by Registra after a successful copy, with the edited generatoreDiCalore as
    ''' sender.
    ''' </summary>
    Public Event Aggiorna(sender As Object, e As EventArgs)
    ''' <summary>
    ''' mostraSpot and nascondiSpot are raised as a pair around each modal dialog this control
    ''' opens.
    ''' </summary>
    Event mostraSpot()
    Event nascondiSpot()

    ''' <summary>
    ''' True only inside new_load: Registra returns False, and abilitaDisabilita and
    ''' cmbTipoGeneratore_SelectedIndexChanged exit early, so half-loaded selections are not saved
    ''' or corrected.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    ''' <summary>
    ''' The model being edited. new_load and Registra use it without checking for Nothing, so it
    ''' must be assigned before either runs or any field loses focus.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Holds the list last read by EsponiGeneratori.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    ''' <summary>
    ''' When True, heat pumps are forced: getFluidoESistema defaults to POMPADICALORE,
    ''' abilitaDisabilita pins the type combo to index 1, and btnNuovoGen_Click always opens the
    ''' heat pump form.
    ''' </summary>
    Public soloPDC As Boolean


    Public Sub New()

        ' Chiamata necessaria per Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            ' Set before EsponiGeneratori so getFluidoESistema reads a defined type; the
            ' assignment also fires the SelectedIndexChanged handlers of cmbTipoGeneratore.
            cmbTipoGeneratore.SelectedIndex = 0

            sistemaServizi(cmbServizi)
            sistemaUI(cmbUI)
            EsponiGeneratori()
            sistemaTooltip(ToolTip1, Me)

            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

        End If
    End Sub
    Private Sub ArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioToolStripMenuItem.Click
        ' Reuses btnUI_Click, passing btnScegliGen as sender, because that sender selects the
        ' archive-selection branch there.
        btnUI_Click(btnScegliGen, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Rebuilds cmbUI for the chosen plant kind: index 0 offers items 8, 9 and 12, any other offers
    ''' 9, 12 and 16. The same cmbUI index can therefore mean different things, which is why MappaUI
    ''' and deMappaUI always take cmbTACEN as well.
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
    Private Sub cmbUI_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbUI.MouseWheel, cmbInstallazione.MouseWheel, cmbServizi.MouseWheel, cmbGeneratore.MouseWheel, cmbTerminale.MouseWheel, cmbTACEN.MouseWheel, cmbRipartisci.MouseWheel
        EvitaRotella(sender, e)
    End Sub
    Private Sub cmbVentilazione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbVentilazione.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub
    ''' <summary>
    ''' Shared by Add and Modify. Only Modify reads the selected tuple's id (Item2); Add keeps idGen
    ''' at 0. With no generator selected, the cast leaves a as Nothing, the error is skipped, and
    ''' Modify behaves as Add.
    ''' </summary>
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click

        On Error Resume Next
        Dim idGen As Integer
        If sender Is ModificaToolStripMenuItem Then
            Dim a = CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            idGen = a.Item2

        End If
        RaiseEvent mostraSpot()
        ' Type 0 without soloPDC edits a single generator, and a new one starts with generation
        ' system 1. Any other case opens the heat pump archive for service H. After OK the list is
        ' reloaded, the saved id is reselected and the model is updated.
        If cmbTipoGeneratore.SelectedIndex = 0 And Not soloPDC Then
            Using fg As New frmSingoloGeneratore(ClGlobal.folderTemp, idGen)
                If idGen = 0 Then
                    fg.cmbSistemaGenerazione.SelectedIndex = 1
                End If
                If fg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    EsponiGeneratori()
                    trovaGeneratoreInCombo(fg.idGen, cmbGeneratore)
                    Registra()
                End If
            End Using
        Else
            Using fg As New frmArchivio_PompaDiCalore(ClGlobal.folderTemp, idGen, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, True)
                If fg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    EsponiGeneratori()
                    trovaGeneratoreInCombo(fg.idGen, cmbGeneratore)
                    Registra()
                End If
            End Using
        End If
        RaiseEvent nascondiSpot()
    End Sub
    ''' <summary>
    ''' Any of these selections can change which controls are enabled, so each one re-runs
    ''' abilitaDisabilita.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTerminale.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbTipoGeneratore.SelectedIndexChanged, cmbVentilazione.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged, cmbUTA.SelectedIndexChanged
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Terminal consistency runs both before and after the connections dialog. The dialog then
    ''' opens on data that matches the current mode, and the user's edits are checked again
    ''' afterwards. The dialog opens when the mapped connection is above 0 or the terminal index is
    ''' 4 or more.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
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
    ''' <summary>
    ''' Leaving any of these fields saves the current state into the model.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbTerminale.LostFocus, cmbUI.LostFocus, cmbRipartisci.LostFocus, cmbUTA.LostFocus, txtVolume.LostFocus, txtPotenzaVentilatore.LostFocus, cmbTipoGeneratore.LostFocus, cmbVentilazione.LostFocus, cmbServizi.LostFocus
        Registra()
    End Sub
    ''' <summary>
    ''' btnScegliGen as sender picks a generator from the archive; btnUI and btnTerm edit the
    ''' connections.
    ''' </summary>
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, btnTerm.Click
        On Error Resume Next

        If sender Is btnScegliGen Then

            Dim fluido As Elementi.Generatore.E_FLUIDO = Nothing
            Dim sist As Elementi.Generatore.E_SISTEMA_GENERAZIONE = Nothing
            getFluidoESistema(fluido, sist)
            Dim fg As New frmArchivio_Generatori_Seleziona
            ' Filters are set only for combustion and heat pump; for any other system the
            ' selection form keeps its own defaults.
            Select Case sist
                Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    fg.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    fg.CtrArchivio_Generatori_Seleziona1.acqua = (fluido = Elementi.Generatore.E_FLUIDO.ACQUA)
                    fg.CtrArchivio_Generatori_Seleziona1.aria = (fluido = Elementi.Generatore.E_FLUIDO.ARIA)
                Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    fg.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    fg.CtrArchivio_Generatori_Seleziona1.acqua = (fluido = Elementi.Generatore.E_FLUIDO.ACQUA)
                    fg.CtrArchivio_Generatori_Seleziona1.aria = (fluido = Elementi.Generatore.E_FLUIDO.ARIA)
            End Select
            RaiseEvent mostraSpot()
            fg.ShowDialog()
            ' A non-default idSelezione means the user picked something. If the reloaded list,
            ' filtered by service, does not contain it, SelectedIndex stays -1 and the user is
            ' warned.
            If fg.idSelezione <> Nothing Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(fg.idSelezione, cmbGeneratore)
                If cmbGeneratore.SelectedIndex = -1 Then
                    Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")

                End If
                Registra()

            End If
            ' fg is not in a Using block, so it is disposed here explicitly.
            fg.Dispose()
            RaiseEvent nascondiSpot()

        Else
            ' Saves first so the model is current. If Registra returns False (loading or no
            ' generator), no dialog opens.
            If Registra() Then
                RaiseEvent mostraSpot()
                If attivaRichiestaConnessioni() Then
                    ' The last argument tells UIModifica whether cmbTACEN is on index 1.
                    UIModifica(False, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), (cmbTACEN.SelectedIndex = 1))
                End If
                RaiseEvent nascondiSpot()
            End If
        End If
    End Sub
    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtVolume.KeyPress, txtPotenzaVentilatore.KeyPress
        ' Both '.' (46) and ',' (44) are turned into the program's decimal separator. For example,
        ' if Sep_Dec is ",", typing "." enters ",". The helper then decides whether to reject the
        ' key, and Handled = True suppresses it.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not (e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
        End If

        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, CType(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec), Char))
    End Sub
    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub
    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub
    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbVentilazione.EnabledChanged, cmbUTA.EnabledChanged, cmbRipartisci.EnabledChanged
        Label8.Enabled = cmbVentilazione.Enabled
        Label10.Enabled = cmbUTA.Enabled
        Label13.Enabled = cmbRipartisci.Enabled
    End Sub
    Private Sub txtPotenzaPompe__EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaVentilatore.EnabledChanged
        Label1.Enabled = txtPotenzaVentilatore.Enabled
        Label3.Enabled = txtPotenzaVentilatore.Enabled
    End Sub
    Private Sub cmbTipoGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        ' new_load sets the type before the service, then calls EsponiGeneratori itself once both
        ' are set.
        If pEsci Then Exit Sub
        EsponiGeneratori()
    End Sub
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu just below the button: (0, Height) in button coordinates, converted to
        ' screen coordinates.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub


    ''' <summary>
    ''' Order matters. Type and service come before EsponiGeneratori because the list is filtered by
    ''' both. cmbTACEN comes before cmbUI because its handler rebuilds cmbUI's items and deMappaUI
    ''' needs it. abilitaDisabilita runs once, after pEsci is cleared.
    ''' </summary>
    Public Sub new_load()
        On Error Resume Next

        pEsci = True
        cmbUTA.Enabled = False
        cmbTipoGeneratore.SelectedIndex = generatoreDiCalore.Sistema
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        EsponiGeneratori()
        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali

        chkValvole.Checked = generatoreDiCalore.termostatiche
        txtNumEmettitori.Value = generatoreDiCalore.numTerminali
        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        txtPotenzaVentilatore.Text = generatoreDiCalore.welutamandata
        ' The Boolean flags are stored in the combos as index 1 for True and 0 for False.
        cmbUTA.SelectedIndex = IIf(generatoreDiCalore.UTA, 1, 0)
        cmbVentilazione.SelectedIndex = generatoreDiCalore.ventilazioneTuttaria
        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = generatoreDiCalore.volServito
        pEsci = False
        abilitaDisabilita()

    End Sub
    ''' <summary>
    ''' Checks run in order and the first failure returns False; avvisa only controls whether the
    ''' message is shown.
    ''' </summary>
    Public Function Controllo(avvisa As Boolean) As Boolean

        Dim messaggio As String = ""

        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            messaggio = "Seleziona il generatore"
            If avvisa Then Avverti(messaggio)
            Return False
        End If

        ' Type indices above 1 use air as the fluid (see getFluidoESistema), and services 1, 2 and
        ' 5 are rejected with them.
        If cmbTipoGeneratore.SelectedIndex > 1 Then
            If cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5 Then
                messaggio = "Il servizio di ACS non può essere erogato da un generatore ad aria"
                If avvisa Then Avverti(messaggio)
                Return False
            End If
        End If

        ' Volume is required only when distribution is enabled and set to 1. Text such as "" or
        ' "abc" becomes 0, which fails, and so does "-3".
        If cmbRipartisci.Enabled Then
            If cmbRipartisci.SelectedIndex = 1 Then
                Dim a As Single = If(IsNumeric(txtVolume.Text), CType(txtVolume.Text, Single), 0)
                If a <= 0 Then
                    messaggio = "Il volume di ripartizione della centrale non è corretto."
                    If avvisa Then Avverti(messaggio)
                    Return False
                End If
            End If
        End If

        If Not controllaCombo(cmbUI) Then
            messaggio = "Seleziona a chi è collegata la centrale"
            If avvisa Then Avverti(messaggio)
            Return False
        End If

        Return True


    End Function
    ''' <summary>
    ''' Returns False without touching the model while loading or when no generator is selected.
    ''' Otherwise it copies every control into generatoreDiCalore, rechecks the terminals and raises
    ''' Aggiorna.
    ''' </summary>
    Public Function Registra() As Boolean
        If pEsci Then Return False

        If cmbGeneratore.SelectedItem Is Nothing Then Return False

        ' In the tuple, Item1 is the display text, Item2 the archive id, Item3 the condensing flag
        ' (1 means condensing) and Item5 the power.
        Dim g As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        generatoreDiCalore.Sistema = cmbTipoGeneratore.SelectedIndex
        generatoreDiCalore.idArchivio = g.Item2
        generatoreDiCalore.Potenza = g.Item5
        generatoreDiCalore.Text = g.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
        generatoreDiCalore.Descrizione = "Caldaia " & IIf(g.Item3 = 1, "a condensazione", "standard")
        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex

        ' These fields are always stored with fixed values, whatever the controls show.
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numero = 1

        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)

        generatoreDiCalore.tipoTerminali = cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = chkValvole.Checked
        generatoreDiCalore.numTerminali = txtNumEmettitori.Value

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex

        ' Supply and return fan power both come from the same text box; non-numeric text stores 0.
        generatoreDiCalore.welutamandata = If(IsNumeric(txtPotenzaVentilatore.Text), CType(txtPotenzaVentilatore.Text, Single), 0)
        generatoreDiCalore.welutaripresa = If(IsNumeric(txtPotenzaVentilatore.Text), CType(txtPotenzaVentilatore.Text, Single), 0)
        generatoreDiCalore.UTA = True


        generatoreDiCalore.ventilazioneTuttaria = cmbVentilazione.SelectedIndex
        generatoreDiCalore.wricircolo = 0

        generatoreDiCalore.ripartito = cmbRipartisci.SelectedIndex = 1
        generatoreDiCalore.volServito = If(IsNumeric(txtVolume.Text), CType(txtVolume.Text, Single), 0)

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no connections yet, terminals are rebuilt from the UI mapping with terminal type 0.
        ' Otherwise the existing terminals are checked against the existing connections, using the
        ' selected terminal type.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If
        ' The supply and return temperatures stored in the model depend on the service and
        ' ventilation indices.
        getTemperatureMandataRitorno(cmbServizi.SelectedIndex, cmbVentilazione.SelectedIndex, generatoreDiCalore)

        RaiseEvent Aggiorna(generatoreDiCalore, New System.EventArgs)
        Return True

    End Function
    ''' <summary>
    ''' Corrects selections as well as enabling and showing controls. Setting SelectedIndex here
    ''' raises SelectedIndexChanged, which calls this method again. The nested call sees the
    ''' corrected value, so it changes nothing further.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim abilita As Boolean
        Dim sceltaRipartizioneServizio As Integer = -1

        If soloPDC Then cmbTipoGeneratore.SelectedIndex = 1
        ' Service 1 is never kept, and with type 0 services above 2 fall back to 0.
        If cmbServizi.SelectedIndex = 1 Then cmbServizi.SelectedIndex = 0

        If cmbTipoGeneratore.SelectedIndex = 0 Then
            If cmbServizi.SelectedIndex > 2 Then cmbServizi.SelectedIndex = 0
        End If

        ' UTA is always forced to 1, so the fan power box always ends up enabled.
        cmbUTA.SelectedIndex = 1
        txtPotenzaVentilatore.Enabled = cmbUTA.SelectedIndex > 0

        ' Services 0 and 2 follow the building's centralized flags. Any other index leaves abilita
        ' False; service 3, for example, disables distribution and volume.
        Select Case cmbServizi.SelectedIndex
            Case 0 : abilita = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1 : abilita = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2 : abilita = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
        End Select

        cmbRipartisci.Enabled = abilita
        txtVolume.Enabled = abilita AndAlso cmbRipartisci.SelectedIndex > 0

        cmbTerminale.Enabled = cmbServizi.SelectedIndex <> 1

        ' Thermostatic valves show for terminals 0, 4 and 5, and the emitter count for 2, 3 and 5,
        ' in both cases only while cmbTerminale is enabled.
        abilita = cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5
        abilita = abilita And cmbTerminale.Enabled
        chkValvole.Visible = abilita


        abilita = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = abilita
        txtNumEmettitori.Visible = abilita

        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0
        btnTerm.Enabled = cmbUI.Enabled AndAlso cmbTerminale.SelectedIndex >= 4

    End Sub
    ''' <summary>
    ''' Reads the generators from the database on every call and fills the combo filtered by fluid,
    ''' system and service. Callers that need a selection call trovaGeneratoreInCombo afterwards.
    ''' </summary>
    Private Sub EsponiGeneratori()

        Dim fluido As Elementi.Generatore.E_FLUIDO = Nothing
        Dim sist As Elementi.Generatore.E_SISTEMA_GENERAZIONE = Nothing
        getFluidoESistema(fluido, sist)

        Generatori = leggiGeneratoriDaDB(True)

        riempiComboGeneratori2(cmbGeneratore, Generatori, fluido, sist, cmbServizi.SelectedIndex, 0)

    End Sub
    ''' <summary>
    ''' Maps the type index: 0 gives water and combustion, 1 water and heat pump, 2 air and
    ''' combustion, 3 air and heat pump. With soloPDC, indices 0 and 2 also give heat pump.
    ''' </summary>
    Private Sub getFluidoESistema(ByRef fluido As Elementi.Generatore.E_FLUIDO, ByRef tipo As Elementi.Generatore.E_SISTEMA_GENERAZIONE)
        fluido = Elementi.Generatore.E_FLUIDO.ACQUA
        If soloPDC Then
            tipo = Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
        Else
            tipo = Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
        End If

        If cmbTipoGeneratore.SelectedIndex > 1 Then fluido = Elementi.Generatore.E_FLUIDO.ARIA
        If cmbTipoGeneratore.SelectedIndex = 1 Or cmbTipoGeneratore.SelectedIndex = 3 Then tipo = Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
    End Sub

End Class
