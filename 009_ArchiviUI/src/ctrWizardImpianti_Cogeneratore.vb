' A wizard page that edits one cogeneration generator entry, held in generatoreDiCalore, through
' combo boxes and text boxes. The constructor fills cmbGeneratore with water-fluid cogenerators
' from the database. new_load then copies the entry's fields into the controls while pEsci is set,
' so the handlers fired by those assignments do not write back. After that, selection changes call
' abilitaDisabilita to enable or show dependent controls, and focus loss or committed choices call
' Registra. Registra copies the controls back into the entry, reconciles terminals with
' connections and raises Aggiorna. Controllo validates the page, and every modal dialog is wrapped
' between mostraSpot and nascondiSpot.
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Public Class ctrWizardImpianti_Cogeneratore


    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Event mostraSpot()
    Public Event nascondiSpot()
    ''' <summary>
    ''' Loading guard: True only inside new_load, while Registra and abilitaDisabilita return at
    ''' once, so half-loaded controls are never saved or used to re-enable controls.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Entry being edited. new_load reads every field from it and Registra writes them back, so it
    ''' must be assigned before new_load runs.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Generator list last read from the database; EsponiGeneratori refreshes it after each archive
    ''' dialog.
    ''' </summary>
    Private Generatori As clCollezioneGeneratori

    Public Sub New()
        On Error Resume Next

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        If Not Me.DesignMode Then

            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaServizi(cmbServizi)
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            ' Xor is True when exactly one of the building's two services is centralized, e.g. ACS
            ' True and heating False. Only then is entry 2 taken out of cmbServizi, the choice
            ' that abilitaDisabilita treats as needing both flags.
            If Not ClGlobal.edificio Is Nothing _
                AndAlso (ClGlobal.edificio.CENTRALIZZATO_ACS Xor
                    ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) Then
                cmbServizi.Items.Remove(2)
            End If
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)
            Me.ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the cmbUI list from the same ComboItem objects, so ComboItem12's text changes in
    ''' both variants. Positions shift between lists (ComboItem9 is at index 1 in the first and 0 in
    ''' the second), which is why MappaUI and deMappaUI always take cmbTACEN along with cmbUI.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next

        ' BeginUpdate and EndUpdate stop repainting while the list is rebuilt. Clearing drops the
        ' current selection, so enabled states are recomputed afterwards.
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
        Me.abilitaDisabilita()

    End Sub

    Private Sub cmbUI_GotFocus(sender As Object, e As EventArgs) Handles cmbUI.GotFocus,
            cmbGeneratore.GotFocus
        Me.ToolTip1.Hide(sender)
    End Sub

    Private Sub cmbUI_LostFocus(sender As Object, e As EventArgs) Handles cmbUI.LostFocus,
            cmbGeneratore.LostFocus
        Me.ToolTip1.Hide(sender)
    End Sub

    ''' <summary>
    ''' Selection changes only refresh enabled and visible states; saving happens on focus loss or
    ''' on a committed choice.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged,
            cmbBAtteria.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged,
            cmbRicircolo.SelectedIndexChanged,
            cmbServizi.SelectedIndexChanged,
            cmbUI.SelectedIndexChanged,
            cmbRipartisci.SelectedIndexChanged
        Me.abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Leaving any edited field saves the whole page; cmbGeneratore and cmbUI focus loss also hides
    ''' the tooltip through the handler above.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus,
            cmbBAtteria.LostFocus, cmbTerminale.LostFocus,
            txtNumEmettitori.LostFocus,
            cmbRicircolo.LostFocus, txtRicircolo.LostFocus,
            cmbServizi.LostFocus,
            cmbUI.LostFocus,
            txtNumCaldaie.LostFocus,
            txtPotenzaPompe.LostFocus,
            cmbRipartisci.LostFocus, txtVolume.LostFocus
        Me.Registra()
    End Sub

    ''' <summary>
    ''' Three senders share this handler. The archive menu item picks a generator, while btnUI and
    ''' btnTerm open the connection editor for units or terminals.
    ''' </summary>
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnTerm.Click, btnUI.Click,
        ArchivioToolStripMenuItem.Click

        On Error Resume Next

        If sender Is Me.ArchivioToolStripMenuItem Then
            Dim ag As New frmArchivio_Generatori_Seleziona
            ag.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE
            ag.CtrArchivio_Generatori_Seleziona1.acqua = True
            RaiseEvent mostraSpot()
            ag.ShowDialog()
            ' idSelezione is tested as a Boolean, so any nonzero id counts as a selection and 0
            ' means the dialog was closed without one.
            If ag.idSelezione Then
                Me.EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(ag.idSelezione, Me.cmbGeneratore)
                ' The reloaded combo is filtered by fluid and generation system. An index of -1
                ' means the chosen archive item is not in it, so the user is warned and Registra
                ' then returns False without changing the entry.
                If Me.cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & Me.cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Me.Registra()
            End If
            ag.Dispose()
            RaiseEvent nascondiSpot()
            ' Stops here so that picking a generator never falls through into the connection
            ' editor below.
            Exit Sub
        End If

        ' Saves first so the editor works on current values; while loading or with no generator
        ' chosen, Registra returns False and nothing opens.
        If Not Me.Registra Then Return
        RaiseEvent mostraSpot()
        If clWizardImpianti_Helper.attivaRichiestaConnessioni Then
            ' The first argument tells the editor whether terminals (btnTerm) or units were
            ' requested; the last is True when cmbTACEN is on its second entry.
            clWizardImpianti_Helper.UIModifica(sender Is Me.btnTerm, Me.cmbTerminale.SelectedIndex,
                                          Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni,
                                          clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI),
                                          Me.cmbTACEN.SelectedIndex = 1)
        End If
        RaiseEvent nascondiSpot()
    End Sub

    ''' <summary>
    ''' Both '.' (46) and ',' (44) become the program's decimal separator, so typing 3.5 on a comma
    ''' locale gives 3,5. The helper then decides whether to reject the key; Handled True discards
    ''' it.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtPotenzaPompe.KeyPress,
        txtVolume.KeyPress, txtRicircolo.KeyPress


        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'punti e virgola
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text,
                                                              Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' A committed generator choice is saved at once instead of waiting for focus loss.
    ''' </summary>
    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles _
            cmbGeneratore.SelectionChangeCommitted
        Me.Registra()

    End Sub

    Private Sub txtRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles txtRicircolo.EnabledChanged
        Me.Label11.Enabled = Me.txtRicircolo.Enabled
        Me.Label12.Enabled = Me.txtRicircolo.Enabled

    End Sub

    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Me.Label14.Enabled = Me.txtVolume.Enabled
        Me.Label15.Enabled = Me.txtVolume.Enabled
    End Sub
    ''' <summary>
    ''' One handler for three combos refreshes all three labels, whichever combo raised the event.
    ''' </summary>
    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbTerminale.EnabledChanged,
            cmbRicircolo.EnabledChanged,
            cmbRipartisci.EnabledChanged
        Me.Label8.Enabled = Me.cmbTerminale.Enabled
        Me.Label10.Enabled = Me.cmbRicircolo.Enabled
        Me.Label13.Enabled = Me.cmbRipartisci.Enabled

    End Sub

    ''' <summary>
    ''' Reconciles terminals with the new unit mapping, opens the unit editor when the mapping is
    ''' above 0 or the terminal type index is 4 or more, then reconciles again on the collections
    ''' the editor may have changed.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI),
                                                     Me.cmbTerminale.SelectedIndex,
                                                     Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni)

        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        Else
            If Me.cmbTerminale.SelectedIndex >= 4 Then
                btnUI_Click(btnUI, e)

            End If
        End If

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI),
                                                     Me.cmbTerminale.SelectedIndex,
                                                     Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni)
    End Sub

    ''' <summary>
    ''' Terminal types with index 4 or more open the editor with btnTerm as sender, so UIModifica
    ''' receives True for terminal editing; the same threshold enables btnTerm in abilitaDisabilita.
    ''' </summary>
    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles _
        cmbTerminale.SelectionChangeCommitted
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI),
                                                      Me.cmbTerminale.SelectedIndex,
                                                      Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni)
        If Me.cmbTerminale.SelectedIndex >= 4 Then
            btnUI_Click(btnTerm, e)
        End If
    End Sub

    Private Sub txtPotenzaPompe_EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Me.Label1.Enabled = Me.txtPotenzaPompe.Enabled
        Me.Label3.Enabled = Me.txtPotenzaPompe.Enabled
    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbUI.MouseWheel,
        cmbInstallazione.MouseWheel, cmbTACEN.MouseWheel, cmbBAtteria.MouseWheel, cmbTerminale.MouseWheel,
        cmbGeneratore.MouseWheel, cmbRicircolo.MouseWheel, cmbServizi.MouseWheel, cmbRipartisci.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' The order matters: cmbTACEN is set before cmbUI because its change handler clears and
    ''' rebuilds cmbUI, which would drop a selection made earlier.
    ''' </summary>
    Public Sub new_load()

        pEsci = True
        clWizardImpianti_Helper.trovaGeneratoreInCombo(Me.generatoreDiCalore.idArchivio, Me.cmbGeneratore)
        Me.cmbServizi.SelectedIndex = Me.generatoreDiCalore.Servizi
        ' Mirrors Registra: no battery gives 0, a cascade battery gives 1, and any other battery
        ' gives 2.
        Me.cmbBAtteria.SelectedIndex = IIf(Not Me.generatoreDiCalore.Batteria, 0,
                                           IIf(Me.generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.
                                               E_FUNZIONAMENTO.CASCATA, 1, 2))
        Me.txtNumCaldaie.Value = Me.generatoreDiCalore.numero
        Me.cmbTACEN.SelectedIndex = Me.generatoreDiCalore.tipoimpianto
        Me.cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(Me.cmbTACEN, Me.generatoreDiCalore.connessione)
        Me.cmbTerminale.SelectedIndex = Me.generatoreDiCalore.tipoTerminali
        Me.chkValvole.Checked = Me.generatoreDiCalore.termostatiche
        Me.txtNumEmettitori.Value = Me.generatoreDiCalore.numTerminali
        Me.txtPotenzaPompe.Text = Me.generatoreDiCalore.wpompe
        Me.cmbRicircolo.SelectedIndex = IIf(Me.generatoreDiCalore.ricircolo, 1, 0)
        Me.txtRicircolo.Text = Me.generatoreDiCalore.wricircolo
        Me.cmbInstallazione.SelectedIndex = Me.generatoreDiCalore.installazione
        Me.cmbRipartisci.SelectedIndex = IIf(Me.generatoreDiCalore.ripartito, 1, 0)
        Me.txtVolume.Text = Me.generatoreDiCalore.volServito
        ' Clearing the guard and then calling abilitaDisabilita once refreshes enabled states from
        ' the fully loaded values.
        pEsci = False

        Me.abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Copies every control into generatoreDiCalore. It returns False without touching the entry
    ''' while loading or with no generator chosen, otherwise True. With On Error Resume Next, a
    ''' statement that fails is skipped and the field keeps its previous value.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        Dim obj As Tuple(Of String, Integer, Integer, Integer, Single)


        If Me.pEsci OrElse Me.cmbGeneratore.SelectedItem Is Nothing Then Return False

        ' Combo items are tuples whose Item1 is the display text, Item2 the archive id and Item5
        ' the power.
        obj = CType(Me.cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
        Me.generatoreDiCalore.idArchivio = obj.Item2

        Me.generatoreDiCalore.Potenza = obj.Item5
        Me.generatoreDiCalore.Text = obj.Item1
        ' Type and description are fixed values on every save, whatever generator is chosen.
        Me.generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
        Me.generatoreDiCalore.Descrizione = "Microcogeneratore"
        Me.generatoreDiCalore.Servizi = CType(cmbServizi.SelectedIndex, clWizardImpianti_Generatore.E_SERVIZI)
        Me.generatoreDiCalore.Batteria = Me.cmbBAtteria.SelectedIndex > 0
        ' Battery index 1 maps to CASCATA and every other index to PARALLELO; at index 0 Batteria
        ' is False anyway.
        Me.generatoreDiCalore.funzionamento = IIf(Me.cmbBAtteria.SelectedIndex = 1,
                                                  clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA,
                                                  clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO)
        Me.generatoreDiCalore.numero = CType(Me.txtNumCaldaie.Value, Integer)
        Me.generatoreDiCalore.tipoimpianto = CType(Me.cmbTACEN.SelectedIndex, clWizardImpianti_Generatore.E_TIPO_IMPIANTO)
        Me.generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI)
        Me.generatoreDiCalore.tipoTerminali = CType(Me.cmbTerminale.SelectedIndex, clWizardImpianti_Generatore.E_TERMINALI)
        Me.generatoreDiCalore.termostatiche = Me.chkValvole.Checked
        Me.generatoreDiCalore.numTerminali = CType(Me.txtNumEmettitori.Value, Integer)

        ' Disabled values are stored as 0 rather than read, so stale text in a disabled box is
        ' ignored. Non-numeric text makes the conversion fail and leaves the old value.
        If Me.txtPotenzaPompe.Enabled Then
            Me.generatoreDiCalore.wpompe = CType(Me.txtPotenzaPompe.Text, Single)

        Else
            Me.generatoreDiCalore.wpompe = 0.0
        End If
        Me.generatoreDiCalore.ricircolo = Me.cmbRicircolo.SelectedIndex = 1
        If Me.generatoreDiCalore.ricircolo Then
            Me.generatoreDiCalore.wricircolo = CType(Me.txtRicircolo.Text, Single)

        Else
            Me.generatoreDiCalore.wricircolo = 0.0
        End If
        Me.generatoreDiCalore.ripartito = Me.cmbRipartisci.SelectedIndex = 1
        If Me.generatoreDiCalore.ripartito Then
            Me.generatoreDiCalore.volServito = CType(Me.txtVolume.Text, Single)

        Else
            Me.generatoreDiCalore.volServito = 0.0
        End If
        Me.generatoreDiCalore.installazione = CType(Me.cmbInstallazione.SelectedIndex, clWizardImpianti_Generatore.E_INSTALLAZIONE)

        ' With no connections yet, they are built from the unit mapping and terminal type;
        ' existing ones are only checked against the terminal type.
        If Me.generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI),
                                                         Me.cmbTerminale.SelectedIndex,
                                                         Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni
                                                         )
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(Me.cmbTerminale.SelectedIndex, Me.generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(Me.cmbTerminale.SelectedIndex,
                                                                              Me.generatoreDiCalore.Terminali,
                                                                              Me.generatoreDiCalore.Connessioni)
        End If
        ' Supply and return temperatures are derived from the service and terminal indices and
        ' written into the entry before listeners are told.
        clWizardImpianti_Helper.getTemperatureMandataRitorno(Me.cmbServizi.SelectedIndex,
                                                             Me.cmbTerminale.SelectedIndex, Me.generatoreDiCalore)
        ' Listeners receive the edited entry as sender.
        RaiseEvent Aggiorna(Me.generatoreDiCalore, New EventArgs)
        Return True
    End Function

    
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, so only that message is shown.
    ''' With avverti False the check is silent and only the result is returned.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean
        Dim msg As String = ""
        Dim val As Single
        Dim ret As String
        If Me.generatoreDiCalore Is Nothing Then
            msg = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then
                clWizardImpianti_Helper.Avverti(msg)
            End If
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbUI) Then
            msg = "Seleziona a chi è collegata la centrale"
            If avverti Then
                clWizardImpianti_Helper.Avverti(msg)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbServizi) Then
            msg = "Seleziona i servizi coperti dalla centrale"
            If avverti Then
                clWizardImpianti_Helper.Avverti(msg)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbTerminale) Then
            msg = "Seleziona i terminali"
            If avverti Then
                clWizardImpianti_Helper.Avverti(msg)
            End If
            Return False
        End If
        If Not clWizardImpianti_Helper.controllaCombo(Me.cmbGeneratore) Then
            msg = "Seleziona il generatore"
            If avverti Then
                clWizardImpianti_Helper.Avverti(msg)
            End If
            Return False
        End If

        ' A non-empty string from ControllaServizi is itself the message to show.
        ret = clWizardImpianti_Helper.ControllaServizi(Me.cmbServizi.SelectedIndex)
        If ret <> "" Then
            If avverti Then
                clWizardImpianti_Helper.Avverti(ret)
            End If
            Return False
        End If

        ' The volume is required only when splitting is enabled and set to its second entry.
        ' Non-numeric text counts as 0, so "abc", "0" or "-2" fail while "5" passes.
        If Me.cmbRipartisci.Enabled Then
            If Me.cmbRipartisci.SelectedIndex = 1 Then
                If IsNumeric(Me.txtVolume.Text) Then
                    val = CType(Me.txtVolume.Text, Single)
                Else
                    val = 0.0
                End If
                If val <= 0.0 Then
                    msg = "Il volume di ripartizione della centrale non è corretto."
                    If avverti Then
                        clWizardImpianti_Helper.Avverti(msg)
                    End If
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    Private Sub abilitaDisabilita()
        On Error Resume Next

        ' Does nothing while new_load is filling controls.
        If Me.pEsci Then Exit Sub
        Dim abilita As Boolean

        ' A battery needs at least two units: turning one on with a count of 1 raises it to 2, and
        ' index 0 resets the count to 1.
        abilita = Me.cmbBAtteria.SelectedIndex > 0
        Me.txtNumCaldaie.Enabled = abilita
        Me.lblCaldaie.Enabled = abilita
        If abilita And Me.txtNumCaldaie.Value = 1 Then Me.txtNumCaldaie.Value = 2
        If Me.cmbBAtteria.SelectedIndex = 0 Then
            Me.txtNumCaldaie.Value = 1
        End If
        ' Terminal choice is disabled for service index 1.
        Me.cmbTerminale.Enabled = Me.cmbServizi.SelectedIndex <> 1
        ' The valve option shows for terminal types 0, 4 and 5, and the emitter count for 2, 3 and
        ' 5, both only while terminals are enabled.
        abilita = (Me.cmbTerminale.SelectedIndex = 0 OrElse Me.cmbTerminale.SelectedIndex = 4) _
                                    OrElse Me.cmbTerminale.SelectedIndex = 5
        abilita = abilita And Me.cmbTerminale.Enabled
        Me.chkValvole.Visible = abilita
        abilita = (Me.cmbTerminale.SelectedIndex = 2 Or Me.cmbTerminale.SelectedIndex = 3 Or
                   Me.cmbTerminale.SelectedIndex = 5) And Me.cmbTerminale.Enabled
        Me.lblNumTerm.Visible = abilita
        Me.txtNumEmettitori.Visible = abilita


        ' Pump power follows the chosen service and the building flags; entry 2 needs both. With
        ' no service selected no case matches and abilita keeps the emitter-count result.
        Select Case Me.cmbServizi.SelectedIndex
            Case 0
                abilita = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                abilita = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                abilita = ClGlobal.edificio.CENTRALIZZATO_ACS And ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        End Select
        Me.txtPotenzaPompe.Enabled = abilita
        ' Unit mapping needs a chosen generator and more than one zone; with exactly one zone
        ' cmbUI is forced to its first entry.
        Me.cmbUI.Enabled = Me.cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = Me.cmbGeneratore.SelectedIndex <> -1 AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            Me.cmbUI.SelectedIndex = 0
        End If
        ' Overrides the btnUI value set just above, also requiring a mapping above 0.
        btnUI.Enabled = Me.cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(Me.cmbTACEN, Me.cmbUI) > 0
        btnTerm.Enabled = Me.cmbUI.Enabled AndAlso Me.cmbTerminale.SelectedIndex >= 4
        ' Recirculation needs service index 1 or 2 and centralized ACS, and its power box also
        ' needs the second entry chosen.
        Me.cmbRicircolo.Enabled = Me.cmbServizi.SelectedIndex >= 1 AndAlso ClGlobal.edificio.CENTRALIZZATO_ACS
        Me.txtRicircolo.Enabled = Me.cmbRicircolo.Enabled AndAlso Me.cmbRicircolo.SelectedIndex > 0

        Select Case Me.cmbServizi.SelectedIndex
            Case 0
                abilita = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case 1
                abilita = ClGlobal.edificio.CENTRALIZZATO_ACS
            Case 2
                abilita = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.CENTRALIZZATO_ACS
        End Select
        ' Splitting uses the same service-to-flag rule as pump power; the volume box also needs a
        ' choice above the first entry.
        Me.cmbRipartisci.Enabled = abilita
        Me.txtVolume.Enabled = abilita AndAlso Me.cmbRipartisci.SelectedIndex > 0


    End Sub

    ''' <summary>
    ''' Rereads the archive and refills cmbGeneratore with water-fluid cogenerators. Refilling loses
    ''' the selection, so callers reselect with trovaGeneratoreInCombo afterwards.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Me.Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori(Me.cmbGeneratore, Me.Generatori,
                                                      Generatore.E_FLUIDO.Acqua,
                                                      Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE, 99)

    End Sub

    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click,
        AggiungiToolStripMenuItem.Click
        On Error Resume Next

        Dim tag As Tuple(Of String, Integer, Integer, Integer, Single)
        Dim parentId As Integer

        ' Only Modifica passes the chosen archive id; for Aggiungi parentId keeps its default 0.
        ' If nothing is selected, the failing Item2 read is skipped and 0 is passed too.
        If sender Is ModificaToolStripMenuItem Then
            tag = CType(Me.cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            parentId = tag.Item2
        End If

        RaiseEvent mostraSpot()

        ' Using disposes the form. Only an OK result reloads the list, selects the generator the
        ' form returns and saves it.
        Using frmg As New frmArchivio_Coge(
    ClGlobal.folderTemp, parentId)
            If (frmg.ShowDialog() = DialogResult.OK) Then
                Me.EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frmg.idGen, Me.cmbGeneratore)
                Me.Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()

    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Point (0, Height) is the button's bottom-left corner, converted to screen coordinates so
        ' the menu opens just below the button.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New Point(0, Me.btnScegliGen.Height)))

    End Sub

End Class
