' Edits a single generator entry of a plant wizard through combo boxes and text fields: generator
' kind, services, archived generator, what the plant is connected to, ventilation, AHU, fan power
' and split volume. The host assigns generatoreDiCalore (and soloPDC if needed) and then calls
' new_load. new_load fills the controls while pEsci blocks write-back. Afterwards, selection
' changes only run abilitaDisabilita, while losing focus, committing a generator or closing an
' archive dialog with OK runs Registra, which copies the controls into generatoreDiCalore and
' raises Aggiorna. Modal dialogs are bracketed by mostraSpot and nascondiSpot, and Controllo
' validates the form separately.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports ArchiviUI.clWizardImpianti

Public Class ctrWizardImpianti_Tuttaria

    ''' <summary>
    ''' Raised only at the end of a Registra that got past its early exits, with generatoreDiCalore
    ''' as sender.
    ''' </summary>
    Public Event Aggiorna(ByVal sender As Object, e As EventArgs)

    ''' <summary>
    ''' True only inside new_load. While set, Registra returns False, abilitaDisabilita exits and
    ''' the cmbTipoGeneratore handler skips its reload, so values assigned one by one are not
    ''' written back half-loaded.
    ''' </summary>
    Private pEsci As Boolean

    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Must be assigned before new_load, and before any Registra runs with pEsci False, because
    ''' both read and write its members directly.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore

    ''' <summary>
    ''' Replaced with a fresh database read on every EsponiGeneratori call.
    ''' </summary>
    Private Generatori As clCollezioneGeneratori

    Public Event mostraSpot()
    Public Event nascondiSpot()

    ''' <summary>
    ''' When True, getFluidoESistema always reports a heat pump, and abilitaDisabilita moves
    ''' cmbTipoGeneratore from index 0 or 2 to 1.
    ''' </summary>
    Public soloPDC As Boolean

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = False Then

            ' Set before EsponiGeneratori so that getFluidoESistema has a generator kind to filter
            ' the list with.
            cmbTipoGeneratore.SelectedIndex = 0
            sistemaServizi(cmbServizi)
            sistemaUI(cmbUI)
            EsponiGeneratori()
            sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cmbUI's items: index 0 gives ComboItem8, 9, 12 and any other index gives 9, 12, 16.
    ''' A given cmbUI position therefore means a different item per cmbTACEN, which is why
    ''' conversions always pass both combos to MappaUI or deMappaUI.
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

    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub

    ''' <summary>
    ''' Edit takes the archive id from Item2 of the selected tuple, while Add leaves id at 0 for a
    ''' new record. Kind index 0 opens frmSingoloGeneratore, index 2 opens the hot-air archive, and
    ''' indices 1 and 3 open the heat pump archive.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click

        On Error Resume Next

        Dim generatore As Tuple(Of String, Integer, Integer, Integer, Single)
        Dim id As Integer

        If sender Is ModificaToolStripMenuItem Then

            generatore = cmbGeneratore.SelectedItem
            id = generatore.Item2

        End If

        Dim fluido As Generatore.E_FLUIDO
        Dim tipo As Generatore.E_SISTEMA_GENERAZIONE
        getFluidoESistema(fluido, tipo)

        RaiseEvent mostraSpot()

        If cmbTipoGeneratore.SelectedIndex = 0 Then

            Using Me_gen As New frmSingoloGeneratore(ClGlobal.folderTemp, id)
                ' For a new record only, the dialog's generation-system combo is preset to index
                ' 1.
                If id = 0 Then
                    Me_gen.cmbSistemaGenerazione.SelectedIndex = 1
                End If
                ' On OK the list is reloaded first, so the saved id can be found and selected, and
                ' only then is the choice stored.
                If Me_gen.ShowDialog = DialogResult.OK Then
                    EsponiGeneratori()
                    trovaGeneratoreInCombo(Me_gen.idGen, cmbGeneratore)
                    Registra()
                End If
            End Using

        ElseIf cmbTipoGeneratore.SelectedIndex = 2 Then

            Using gen As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.ariacalda, id)
                If gen.ShowDialog = DialogResult.OK Then
                    EsponiGeneratori()
                    trovaGeneratoreInCombo(gen.id, cmbGeneratore)
                    Registra()
                End If
            End Using

        Else

            ' The fourth argument is True only for kind index 1, so index 3 opens the same form
            ' with False.
            Using PdC As New frmArchivio_PompaDiCalore(ClGlobal.folderTemp, id, cmbServizi.SelectedIndex, IIf(cmbTipoGeneratore.SelectedIndex = 1, True, False), 0)
                If PdC.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    EsponiGeneratori()
                    trovaGeneratoreInCombo(PdC.idGen, cmbGeneratore)
                    Registra()
                End If
            End Using

        End If

        RaiseEvent nascondiSpot()

    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' The point (0, Height) is the button's lower-left corner, converted to screen coordinates
        ' so the menu opens just below it.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    ''' <summary>
    ''' Selection changes only refresh enabled states; data is saved on LostFocus, on a committed
    ''' generator choice or after a dialog.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServizi.SelectedIndexChanged, cmbTipoGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbVentilazione.SelectedIndexChanged, cmbUTA.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbServizi.LostFocus, cmbTipoGeneratore.LostFocus, cmbUI.LostFocus, txtPotenzaVentilatore.LostFocus, cmbVentilazione.LostFocus, cmbUTA.LostFocus, cmbRipartisci.LostFocus, txtVolume.LostFocus
        Registra()
    End Sub

    ''' <summary>
    ''' Serves two senders. The archive menu item opens a selection dialog filtered by fluid and
    ''' system, and btnUI opens the connection editor.
    ''' </summary>
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click

        On Error Resume Next

        If sender Is ArchivioToolStripMenuItem Then

            Dim fluido As Generatore.E_FLUIDO
            Dim tipo As Generatore.E_SISTEMA_GENERAZIONE
            getFluidoESistema(fluido, tipo)

            Dim frmSelez As New frmArchivio_Generatori_Seleziona
            Select Case tipo
                Case Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    frmSelez.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    frmSelez.CtrArchivio_Generatori_Seleziona1.acqua = CBool(fluido = Generatore.E_FLUIDO.acqua)
                    frmSelez.CtrArchivio_Generatori_Seleziona1.aria = CBool(fluido = Generatore.E_FLUIDO.aria)
                Case Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    frmSelez.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                    frmSelez.CtrArchivio_Generatori_Seleziona1.acqua = CBool(fluido = Generatore.E_FLUIDO.acqua)
                    frmSelez.CtrArchivio_Generatori_Seleziona1.aria = CBool(fluido = Generatore.E_FLUIDO.aria)
            End Select

            RaiseEvent mostraSpot()

            frmSelez.ShowDialog()

            ' An idSelezione of 0 means the dialog was closed without choosing.
            If frmSelez.idSelezione <> 0 Then
                EsponiGeneratori()
                trovaGeneratoreInCombo(frmSelez.idSelezione, cmbGeneratore)
                ' The list is filtered by service, so the chosen id may be absent and leave the
                ' index at -1. In that case Registra still runs but returns False without storing
                ' anything.
                If cmbGeneratore.SelectedIndex = -1 Then
                    Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Registra()
            End If
            frmSelez.Dispose()

            RaiseEvent nascondiSpot()
        Else

            ' Saving first makes terminals and connections match the controls before the editor
            ' opens. The method stops here while loading or when no generator is selected.
            If Registra() = False Then Exit Sub

            RaiseEvent mostraSpot()

            If attivaRichiestaConnessioni() Then
                ' The last argument is True only when cmbTACEN is at index 1.
                UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            End If

            RaiseEvent nascondiSpot()

        End If
    End Sub

    Private Sub KeyPress_NumericTextBox(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVolume.KeyPress, txtPotenzaVentilatore.KeyPress
        ' Both '.' (46) and ',' (44) are rewritten to the program's decimal separator, so either
        ' key yields the right one; the helper then decides whether the key is swallowed.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec()) = False Then e.KeyChar = CType(TERMOLOG.Strumenti.Programma.Sep_Dec, Char)
        End If

        e.Handled = txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, CType(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec), Char))

    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        ' Se scegli una unità, assegna il generatore alla prima U.I.

        On Error Resume Next

        ' Aligns terminals and connections with the new choice for generator 0. For values above 0
        ' the connection editor is then opened through btnUI_Click.
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        If MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        End If

        ' Repeated so the terminals also match whatever the connection editor left.
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    ''' <summary>
    ''' These label handlers keep each label's enabled state in step with the field it describes.
    ''' </summary>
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
        ' new_load sets this combo while pEsci is True and reloads the list itself once both kind
        ' and service are set. The other SelectedIndexChanged handler still runs, but
        ' abilitaDisabilita exits early.
        If pEsci Then Exit Sub
        EsponiGeneratori()
    End Sub

    ''' <summary>
    ''' The order matters. Kind and service come before EsponiGeneratori because they filter the
    ''' list, and the list must be filled before the archive id can be found. cmbTACEN comes before
    ''' cmbUI because its handler rebuilds cmbUI's items.
    ''' </summary>
    Public Sub new_load()

        pEsci = True

        cmbTipoGeneratore.SelectedIndex = generatoreDiCalore.Sistema
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi

        EsponiGeneratori()

        trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto

        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione

        ' Only the supply value is loaded, because Registra writes the single field into both
        ' supply and return.
        txtPotenzaVentilatore.Text = generatoreDiCalore.welutamandata

        cmbUTA.SelectedIndex = IIf(generatoreDiCalore.UTA, 1, 0)
        cmbVentilazione.SelectedIndex = generatoreDiCalore.ventilazioneTuttaria
        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = generatoreDiCalore.volServito

        pEsci = False
        ' Runs once after loading to apply the enabling rules. It may change cmbTipoGeneratore,
        ' cmbUTA or cmbServizi away from the stored values.
        abilitaDisabilita()

    End Sub

    ''' <summary>
    ''' Returns False at the first failing rule and shows its message only when avvisa is True. The
    ''' rules are checked in this order: a generator must be selected; kinds above 1 may not take
    ''' services 1, 2 or 5; an enabled split set to 1 needs a positive volume; and cmbUI must pass
    ''' controllaCombo.
    ''' </summary>
    Public Function Controllo(ByVal avvisa As Boolean) As Boolean
        Dim msg As String = ""

        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            msg = "Seleziona il generatore"
            If avvisa Then Avverti(msg)
            Return False
        Else
            If cmbTipoGeneratore.SelectedIndex > 1 Then
                If cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5 Then
                    msg = "Il servizio di ACS non può essere erogato da un generatore ad aria"
                    If avvisa Then Avverti(msg)
                    Return False
                End If
            End If
            If cmbRipartisci.Enabled Then
                If cmbRipartisci.SelectedIndex = 1 Then
                    Dim vol As Single
                    ' A failed parse leaves vol at 0, so text such as "abc" fails just like 0 or a
                    ' negative value.
                    Single.TryParse(txtVolume.Text, vol)
                    If vol <= 0 Then
                        msg = "Il volume di ripartizione della centrale non è corretto."
                        If avvisa Then Avverti(msg)
                        Return False
                    End If
                End If
            End If

            If Not controllaCombo(cmbUI) Then
                msg = "Seleziona a chi è collegata la centrale"
                If avvisa Then Avverti(msg)
                Return False
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns False and leaves generatoreDiCalore untouched while loading or when no generator is
    ''' selected; otherwise it copies every control.
    ''' </summary>
    Public Function Registra() As Boolean

        If Me.pEsci Then Return False

        If cmbGeneratore.SelectedItem Is Nothing Then Return False

        ' Tuple fields used here: Item1 display text, Item2 archive id, Item3 equal to 1 for
        ' condensing, Item5 power.
        Dim generatore As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        generatoreDiCalore.Sistema = cmbTipoGeneratore.SelectedIndex
        generatoreDiCalore.idArchivio = generatore.Item2
        generatoreDiCalore.Potenza = generatore.Item5

        generatoreDiCalore.Text = generatore.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
        generatoreDiCalore.Descrizione = "Caldaia " & IIf(generatore.Item3 = 1, "a condensazione", "standard") ' Item3=1 => caldaia a condensazione

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex
        generatoreDiCalore.Batteria = False

        ' These are fixed for this kind of entry: cascade operation, one generator, radiant
        ' panels, one terminal, no thermostatic valves, no battery and no recirculation.
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numero = 1

        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex

        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)
        generatoreDiCalore.tipoTerminali = clWizardImpianti_Generatore.E_TERMINALI.PANNELLIRADIANTI

        generatoreDiCalore.termostatiche = False
        generatoreDiCalore.numTerminali = 1

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex
        Dim potVentilatore As Single
        ' A failed parse stores 0, and the same value is used for both supply and return fan
        ' power.
        Single.TryParse(txtPotenzaVentilatore.Text, potVentilatore)
        generatoreDiCalore.welutamandata = potVentilatore
        generatoreDiCalore.welutaripresa = potVentilatore


        generatoreDiCalore.UTA = CBool(cmbUTA.SelectedIndex = 1)
        generatoreDiCalore.ventilazioneTuttaria = cmbVentilazione.SelectedIndex
        generatoreDiCalore.wricircolo = 0
        generatoreDiCalore.ripartito = CBool(cmbRipartisci.SelectedIndex = 1)
        ' The volume is kept only when the plant is split; otherwise 0 is stored so a stale volume
        ' does not survive.
        If generatoreDiCalore.ripartito Then
            Dim volServito As Single
            Single.TryParse(txtVolume.Text, volServito)
            generatoreDiCalore.volServito = volServito
        Else
            generatoreDiCalore.volServito = 0
        End If

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no connections yet, they are built from the cmbUI choice. Otherwise the existing
        ' terminals and connections of generator 0 are only checked for consistency.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If
        ' Supply 35 and return 30 are written on every save, whatever was there before.
        generatoreDiCalore.Tf = 35
        generatoreDiCalore.Tr = 30

        RaiseEvent Aggiorna(generatoreDiCalore, New System.EventArgs)
        Return True

    End Function

    ''' <summary>
    ''' Kinds 2 and 3 enable cmbUTA and leave its value. Kinds 0 and 1 disable it and force index 1,
    ''' and since that is above 0, the fan power field is then enabled.
    ''' </summary>
    Private Sub abilitaDisabilita()

        On Error Resume Next

        If pEsci Then Exit Sub

        Dim bValore As Boolean
        Dim iIstruzioneSe As Integer = -1

        If soloPDC Then
            If cmbTipoGeneratore.SelectedIndex = 0 Or cmbTipoGeneratore.SelectedIndex = 2 Then
                ' Assigning the index here fires both SelectedIndexChanged handlers again, which
                ' reloads the list and re-enters this method before the current call goes on.
                cmbTipoGeneratore.SelectedIndex = 1
            End If
        End If

        If cmbTipoGeneratore.SelectedIndex > 1 Then
            bValore = True
        Else
            iIstruzioneSe = 1
        End If
        cmbUTA.Enabled = bValore

        If iIstruzioneSe <> -1 Then
            cmbUTA.SelectedIndex = iIstruzioneSe
        End If

        txtPotenzaVentilatore.Enabled = CBool(cmbUTA.SelectedIndex > 0)

        'Condizionamento
        If cmbTipoGeneratore.SelectedIndex >= 2 Then
            ' These are the same services that Controllo rejects for kinds above 1; here they are
            ' reset to heating-only index 0.
            If cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5 Then
                cmbServizi.SelectedIndex = 0
            End If
        End If


        ' Both need a selected generator and more than one zone. With exactly one zone, cmbUI is
        ' forced to index 0.
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0

        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0

        ' The split option is enabled only when every service in the selected combination is
        ' centralized in the building. For example, index 4 needs both heating and cooling flags
        ' to be set.
        Select Case cmbServizi.SelectedIndex
            Case 0
                bValore = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

            Case 1
                bValore = ClGlobal.edificio.CENTRALIZZATO_ACS

            Case 2
                bValore = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_ACS

            Case 3
                bValore = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento

            Case 4
                bValore = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento

            Case 5
                bValore = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And ClGlobal.edificio.CENTRALIZZATO_ACS

        End Select

        cmbRipartisci.Enabled = bValore
        txtVolume.Enabled = bValore AndAlso cmbRipartisci.SelectedIndex > 0

    End Sub

    ''' <summary>
    ''' The list is reloaded from the database each time and filtered by fluid, system and service
    ''' index.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Dim fluido As Generatore.E_FLUIDO
        Dim tipo As Generatore.E_SISTEMA_GENERAZIONE
        getFluidoESistema(fluido, tipo)

        Generatori = leggiGeneratoriDaDB(True)
        riempiComboGeneratori2(cmbGeneratore, Generatori, fluido, tipo, cmbServizi.SelectedIndex, 0)
    End Sub

    ''' <summary>
    ''' Index 0 gives water and combustion, 1 water and heat pump, 2 air and combustion, 3 air and
    ''' heat pump. When soloPDC is set, indices 0 and 2 give a heat pump too.
    ''' </summary>
    Private Sub getFluidoESistema(ByRef fluido As Generatore.E_FLUIDO, ByRef tipo As Generatore.E_SISTEMA_GENERAZIONE)
        fluido = Generatore.E_FLUIDO.acqua
        If soloPDC Then
            tipo = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
        Else
            tipo = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
        End If

        If cmbTipoGeneratore.SelectedIndex > 1 Then
            fluido = Generatore.E_FLUIDO.aria
        End If
        If cmbTipoGeneratore.SelectedIndex = 1 Or cmbTipoGeneratore.SelectedIndex = 3 Then
            tipo = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
        End If
    End Sub


End Class
