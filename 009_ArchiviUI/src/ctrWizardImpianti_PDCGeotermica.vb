' A wizard page edits one geothermal heat-pump generator held in generatoreDiCalore, with its
' services, terminals, zone links, storage and auxiliary powers. The caller assigns
' generatoreDiCalore and calls new_load, which copies the object into the controls while pEsci
' blocks saving and enable/disable logic. After that, each combo change runs abilitaDisabilita to
' enable, hide or force dependent choices. Leaving a field, or confirming a dialog, calls
' Registra, which writes the controls back into generatoreDiCalore and raises Aggiorna. Controllo
' validates the same controls separately. The mostraSpot and nascondiSpot events are raised in
' pairs around each modal dialog.
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

''' <summary>
''' The generator and storage lists come from the database through clWizardImpianti_Helper, and each
''' refresh refills the combos from a fresh read.
''' </summary>
Public Class ctrWizardImpianti_PDCGeotermica
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' True only while new_load is filling the controls, so Registra returns False and
    ''' abilitaDisabilita exits instead of acting on half-loaded values.
    ''' </summary>
    Dim pEsci As Boolean
    ''' <summary>
    ''' Set by the caller before new_load; Registra, the UI/terminal dialogs and the coherence
    ''' helpers read and change this object directly.
    ''' </summary>
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore

    ''' <summary>
    ''' Each is replaced with a fresh database read every time its combo is refilled.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori
    Private Accumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo

    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere la configurazione dell'inizializzazione dopo la chiamata a InitializeComponent().
        If Me.DesignMode = False Then
            EsponiGeneratori()
            EsponiAccumuli()
            clWizardImpianti_Helper.sistemaServizi(cmbServizi)
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            If Not TERMOLOG.Archivi.ClGlobal.edificio Is Nothing Then
                ' Xor is true only when exactly one of ACS and heating is centralized in the
                ' building, not both and not neither; only then is Remove called on cmbServizi
                ' with 2.
                If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS Xor TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then cmbServizi.Items.Remove(2)
            End If

            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)

            btnScegliAccumulo.settaIconaPersonalizzata(My.Resources.archivio)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)
            btnTerm.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
        End If
    End Sub
    ''' <summary>
    ''' The zone-link choices depend on the plant type, so cmbUI is rebuilt with a different set of
    ''' three items and a different wording for ComboItem12. Refilling the list changes what cmbUI's
    ''' index means, so abilitaDisabilita runs afterwards to recompute the buttons that depend on
    ''' MappaUI.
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

    Private Sub cmbConAccumulo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectionChangeCommitted
        ' Choosing "with storage" (index 1) when no storage is picked preselects the first
        ' storage, so Registra can save a valid storage straight away.
        If cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedIndex = -1 Then cmbAccumulo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The archive dialog can add storages, so the list is reloaded before the chosen id is
    ''' searched for. A zero idSelezione is treated as no choice.
    ''' </summary>
    Private Sub btnScegliAccumulo_Click(sender As Object, e As EventArgs) Handles btnScegliAccumulo.Click
        On Error Resume Next
        Dim accumulo As New frmArchivio_Accumuli_Seleziona()

        RaiseEvent mostraSpot()
        accumulo.ShowDialog()

        If accumulo.idSelezione Then
            EsponiAccumuli()
            clWizardImpianti_Helper.trovaAccumuloInCombo(accumulo.idSelezione, cmbAccumulo)
            Registra()
        End If
        accumulo.Dispose()

        RaiseEvent nascondiSpot()
    End Sub

    Private Sub cmbConAccumulo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConAccumulo.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub

    ''' <summary>
    ''' One handler serves nine combos. Only the generator type and the services change the filter
    ''' for the generator list (fluid and service index), so only those two refill cmbGeneratore
    ''' before the enable rules run.
    ''' </summary>
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged, cmbServizi.SelectedIndexChanged, cmbRicircolo.SelectedIndexChanged, cmbTerminale.SelectedIndexChanged, cmbRipartisci.SelectedIndexChanged, cmbBAtteria.SelectedIndexChanged, cmbTipoGeneratore.SelectedIndexChanged, cmbAccumulo.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        If sender Is cmbTipoGeneratore OrElse sender Is cmbServizi Then EsponiGeneratori()
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Leaving any of these fields is where edits are saved; nothing is written back while focus
    ''' stays in a control.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, cmbServizi.LostFocus, cmbRicircolo.LostFocus, cmbTerminale.LostFocus, cmbRipartisci.LostFocus, cmbBAtteria.LostFocus, cmbTipoGeneratore.LostFocus, txtNumCaldaie.LostFocus, txtVolume.LostFocus, txtRicircolo.LostFocus, txtPotenzaPompe.LostFocus, txtNumEmettitori.LostFocus, cmbAccumulo.LostFocus, cmbConAccumulo.LostFocus, cmbUI.LostFocus
        Registra()
    End Sub

    ''' <summary>
    ''' The archive menu item opens generator selection, filtered on the same fluid used by
    ''' EsponiGeneratori. btnUI and btnTerm open the zone/terminal links editor instead, with the
    ''' first argument telling which one was used.
    ''' </summary>
    Private Sub btnUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUI.Click, btnTerm.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next
        If sender Is ArchivioToolStripMenuItem Then
            Dim archivio As New frmArchivio_Generatori_Seleziona

            archivio.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = 1
            If fluidoPozzoCaldo() = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA Then
                archivio.CtrArchivio_Generatori_Seleziona1.acqua = True
            Else
                archivio.CtrArchivio_Generatori_Seleziona1.aria = True
            End If
            RaiseEvent mostraSpot()
            archivio.ShowDialog()
            If archivio.idSelezione Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(archivio.idSelezione, cmbGeneratore)
                ' The list is filtered by the current services, so a generator chosen in the
                ' archive that doesn't offer them isn't found, and SelectedIndex stays -1.
                If cmbGeneratore.SelectedIndex = -1 Then clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                Registra()

            End If
            archivio.Dispose()
            RaiseEvent nascondiSpot()
        Else
            ' Registra returns False while loading or when no generator is selected. The links
            ' editor then doesn't open, because generatoreDiCalore wouldn't be up to date.
            If Not Registra() Then Exit Sub
            RaiseEvent mostraSpot()
            clWizardImpianti_Helper.UIModifica(sender Is btnTerm, cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If


    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPotenzaPompe.KeyPress, txtRicircolo.KeyPress, txtVolume.KeyPress
        ' ASCII 46 ('.') and 44 (',') are both turned into the program's decimal separator, so
        ' either key types the same character. The helper then decides whether the key is accepted
        ' for the text already in the box.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = TERMOLOG.Strumenti.Programma.Sep_Dec
        End If
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, TextBox).Text, Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub txtRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles txtRicircolo.EnabledChanged
        Label11.Enabled = txtRicircolo.Enabled
        Label12.Enabled = txtRicircolo.Enabled
    End Sub

    Private Sub txtVolume_EnabledChanged(sender As Object, e As EventArgs) Handles txtVolume.EnabledChanged
        Label14.Enabled = txtVolume.Enabled
        Label15.Enabled = txtVolume.Enabled
    End Sub

    ''' <summary>
    ''' One handler for three combos resyncs all three labels, whichever combo changed.
    ''' </summary>
    Private Sub cmbRicircolo_EnabledChanged(sender As Object, e As EventArgs) Handles cmbTerminale.EnabledChanged, cmbRicircolo.EnabledChanged, cmbRipartisci.EnabledChanged
        Label8.Enabled = cmbTerminale.Enabled
        Label10.Enabled = cmbRicircolo.Enabled
        Label13.Enabled = cmbRipartisci.Enabled
    End Sub

    ''' <summary>
    ''' Terminal/link coherence is applied before the editor opens and again after it closes, so
    ''' links edited in the dialog are made consistent with the current terminal choice. The editor
    ''' opens when the mapped connection is above zero, or when the terminal index is 4 or more.
    ''' </summary>
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        Else
            If cmbTerminale.SelectedIndex >= 4 Then
                btnUI_Click(btnUI, e)
            End If
        End If
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub

    Private Sub cmbTerminale_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTerminale.SelectionChangeCommitted
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        ' Terminal indices 4 and up open the editor in terminal mode (sender btnTerm). Lower
        ' indices only get the coherence pass.
        If cmbTerminale.SelectedIndex >= 4 Then btnUI_Click(btnTerm, e)
    End Sub

    Private Sub txtPotenzaPompe__EnabledChanged(sender As Object, e As EventArgs) Handles txtPotenzaPompe.EnabledChanged
        Label1.Enabled = txtPotenzaPompe.Enabled
        Label3.Enabled = txtPotenzaPompe.Enabled
    End Sub

    ''' <summary>
    ''' cmbTipoGeneratore, cmbAccumulo and cmbConAccumulo aren't in this list, so their wheel events
    ''' don't reach the helper.
    ''' </summary>
    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbRicircolo.MouseWheel, cmbTACEN.MouseWheel, cmbUI.MouseWheel, cmbBAtteria.MouseWheel, cmbTerminale.MouseWheel, cmbRipartisci.MouseWheel, cmbInstallazione.MouseWheel, cmbGeneratore.MouseWheel, cmbServizi.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    ''' <summary>
    ''' "Modifica" passes the selected generator's id (tuple Item2) to the heat-pump form, and
    ''' "Aggiungi" passes 0. If Modifica is used with nothing selected, temp.Item2 raises an error,
    ''' On Error Resume Next skips that line, and idCaldaia stays 0, so the form opens as for
    ''' Aggiungi.
    ''' </summary>
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim idCaldaia As Integer
        If sender Is ModificaToolStripMenuItem Then
            Dim temp As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            idCaldaia = temp.Item2

        End If

        RaiseEvent mostraSpot()
        ' The fourth argument is False for generator type index 0 or -1 and True for index 1. The
        ' energy source is always Terreno.
        Using newfrm As New frmArchivio_PompaDiCalore(TERMOLOG.Archivi.ClGlobal.folderTemp, idCaldaia, CType(cmbServizi.SelectedIndex, TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica), IIf(cmbTipoGeneratore.SelectedIndex <= 0, False, True), TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia.Terreno)
            If newfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(newfrm.idGen, cmbGeneratore)
                Registra()
            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the context menu just below the button's bottom-left corner.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New Point(0, Me.btnScegliGen.Height)))
    End Sub

    ''' <summary>
    ''' Order matters here. The generator type and services are set before EsponiGeneratori because
    ''' they filter the list, and cmbTACEN is set before cmbUI because changing cmbTACEN rebuilds
    ''' cmbUI's items. Setting SelectedIndex fires the change handlers, which can still refill the
    ''' generator list, but pEsci stops them from saving or applying enable rules until the final
    ''' abilitaDisabilita.
    ''' </summary>
    Public Sub new_load()
        pEsci = True
        cmbTipoGeneratore.SelectedIndex = IIf(generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria, 0, 1)
        cmbServizi.SelectedIndex = generatoreDiCalore.Servizi
        EsponiGeneratori()
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        ' Battery index mapping: no battery gives 0, a CASCATA battery gives 1, and any other
        ' battery mode gives 2. Registra uses the reverse mapping.
        cmbBAtteria.SelectedIndex = IIf(generatoreDiCalore.Batteria = False, 0, IIf(generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, 1, 2))
        txtNumCaldaie.Value = generatoreDiCalore.numero

        cmbTACEN.SelectedIndex = generatoreDiCalore.tipoimpianto
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        cmbTerminale.SelectedIndex = generatoreDiCalore.tipoTerminali
        chkValvole.Checked = generatoreDiCalore.termostatiche
        txtNumEmettitori.Value = generatoreDiCalore.numTerminali

        cmbInstallazione.SelectedIndex = generatoreDiCalore.installazione
        txtPotenzaPompe.Text = generatoreDiCalore.wpompe
        cmbRicircolo.SelectedIndex = IIf(generatoreDiCalore.ricircolo, 1, 0)
        txtRicircolo.Text = generatoreDiCalore.wricircolo
        cmbRipartisci.SelectedIndex = IIf(generatoreDiCalore.ripartito, 1, 0)
        txtVolume.Text = generatoreDiCalore.volServito

        If generatoreDiCalore.idAccumulo > 0 Then
            cmbConAccumulo.SelectedIndex = 1
            ' The storage combo is searched with the generator lookup, using idAccumulo as the id.
            clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idAccumulo, cmbAccumulo)
        Else
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        End If
        pEsci = False
        abilitaDisabilita()

    End Sub
    ''' <summary>
    ''' Returns False and changes nothing while loading or when no generator is selected. Otherwise
    ''' it copies every control into generatoreDiCalore, fixes terminals and links, sets flow and
    ''' return temperatures, raises Aggiorna and returns True.
    ''' </summary>
    Public Function Registra() As Boolean

        If pEsci OrElse cmbGeneratore.SelectedItem Is Nothing Then Return False
        generatoreDiCalore.Sistema = IIf(cmbTipoGeneratore.SelectedIndex = 0, clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria, clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAcqua)

        ' Generator combo items are tuples: Item1 is the display text, Item2 the archive id, and
        ' Item5 the power.
        Dim temp As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
        generatoreDiCalore.idArchivio = temp.Item2
        generatoreDiCalore.Potenza = temp.Item5

        generatoreDiCalore.Text = temp.Item1
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia
        generatoreDiCalore.Descrizione = "PDC"

        generatoreDiCalore.Servizi = cmbServizi.SelectedIndex
        generatoreDiCalore.Batteria = cmbBAtteria.SelectedIndex > 0
        ' Index 1 maps to CASCATA and every other index to PARALLELO, so index 0 stores PARALLELO
        ' with Batteria False.
        generatoreDiCalore.funzionamento = IIf(cmbBAtteria.SelectedIndex = 1, clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA, clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO)
        generatoreDiCalore.numero = txtNumCaldaie.Value
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)
        generatoreDiCalore.tipoTerminali = cmbTerminale.SelectedIndex
        generatoreDiCalore.termostatiche = chkValvole.Checked
        generatoreDiCalore.numTerminali = txtNumEmettitori.Value

        generatoreDiCalore.installazione = cmbInstallazione.SelectedIndex
        ' A disabled or non-numeric pump power is stored as 0, so a value left in a disabled box
        ' isn't saved.
        If txtPotenzaPompe.Enabled AndAlso IsNumeric(txtPotenzaPompe.Text) Then
            generatoreDiCalore.wpompe = txtPotenzaPompe.Text
        Else
            generatoreDiCalore.wpompe = 0
        End If

        generatoreDiCalore.ricircolo = cmbRicircolo.SelectedIndex = 1
        If generatoreDiCalore.ricircolo Then
            ' Unlike pump power and volume, this text is assigned without an IsNumeric check.
            generatoreDiCalore.wricircolo = txtRicircolo.Text
        Else
            generatoreDiCalore.wricircolo = 0
        End If

        generatoreDiCalore.ripartito = cmbRipartisci.SelectedIndex = 1
        If generatoreDiCalore.ripartito AndAlso IsNumeric(txtVolume.Text) Then
            generatoreDiCalore.volServito = txtVolume.Text
        Else
            generatoreDiCalore.volServito = 0
        End If

        generatoreDiCalore.diretto = cmbTipoGeneratore.SelectedIndex = 0

        ' Storage is saved only if all three conditions hold. In storage tuples, Item5 goes to
        ' kboll and Item4 to volAccumulo. In every other case all three storage fields are zeroed.
        If cmbConAccumulo.Enabled AndAlso cmbConAccumulo.SelectedIndex = 1 AndAlso cmbAccumulo.SelectedItem IsNot Nothing Then
            temp = CType(cmbAccumulo.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            generatoreDiCalore.idAccumulo = temp.Item2
            generatoreDiCalore.kboll = temp.Item5
            generatoreDiCalore.volAccumulo = temp.Item4
        Else
            generatoreDiCalore.idAccumulo = 0
            generatoreDiCalore.kboll = 0
            generatoreDiCalore.volAccumulo = 0
        End If


        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

        ' With no links yet, coherence builds them from the mapped connection and the terminal
        ' type. With existing links, the terminals and the links are only checked against the
        ' current terminal type.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(cmbTerminale.SelectedIndex, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        clWizardImpianti_Helper.getTemperatureMandataRitorno(cmbServizi.SelectedIndex, cmbTerminale.SelectedIndex, generatoreDiCalore)
        ' The generator object itself is the event's sender.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)
        Return True

    End Function
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure. The message is shown only when
    ''' avverti is True, except for the ControllaServizi message, which is shown whatever avverti
    ''' is.
    ''' </summary>
    Public Function Controllo(ByVal avverti As Boolean) As Boolean
        Dim strCrono As String = ""

        If generatoreDiCalore Is Nothing Then
            strCrono = "Seleziona il generatore presente o aggiungine uno nuovo"
            If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            strCrono = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbServizi) Then
            strCrono = "Seleziona i servizi coperti dalla centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbTerminale) Then
            strCrono = "Seleziona i terminali"
            If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        If Not clWizardImpianti_Helper.controllaCombo(cmbGeneratore) Then
            strCrono = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        strCrono = clWizardImpianti_Helper.ControllaServizi(cmbServizi.SelectedIndex)
        If strCrono <> "" Then
            clWizardImpianti_Helper.Avverti(strCrono)
            Return False
        End If

        If cmbRipartisci.Enabled Then
            If cmbRipartisci.SelectedIndex = 1 Then
                ' The text is converted to Single (0 if not a number), and a volume of zero or less is rejected.
                Dim q As Single = 0
                Single.TryParse(txtVolume.Text, q)
                If q <= 0 Then
                    strCrono = "Il volume di ripartizione della centrale non è corretto."
                    If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
                    Return False
                End If
            End If
        End If

        If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then
            ' Under the Lombardia rules, battery mode 2 with more than one unit and service index
            ' 2 is rejected. For example, 3 units on service 2 fails, while 1 unit passes.
            If cmbBAtteria.Enabled AndAlso cmbBAtteria.SelectedIndex = 2 AndAlso txtNumCaldaie.Value > 1 AndAlso cmbServizi.SelectedIndex = 2 Then
                strCrono = "Il motore CENED+2 ammette il calcolo di un solo generatore in caso di servizio combinato"
                If avverti Then clWizardImpianti_Helper.Avverti(strCrono)
                Return False
            End If
        End If

        Return True

    End Function
    ''' <summary>
    ''' Recomputes enabled and visible states and forces dependent selections to allowed values.
    ''' Here a means water fluid (generator type index 1) and b is reused as a scratch flag.
    ''' Assigning SelectedIndex inside this method raises the change handlers, which call this
    ''' method again.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        If pEsci Then Exit Sub
        Dim a As Boolean = cmbTipoGeneratore.SelectedIndex = 1

        Dim b As Boolean = (cmbBAtteria.SelectedIndex > 0)
        txtNumCaldaie.Enabled = b And a
        lblCaldaie.Enabled = b And a
        ' A battery needs at least two units. With water and battery index 1, a count of 1 becomes
        ' 2. With no battery the count is reset to 1.
        If b And a And txtNumCaldaie.Value = 1 Then txtNumCaldaie.Value = 2
        If cmbBAtteria.SelectedIndex = 0 Then txtNumCaldaie.Value = 1

        cmbTerminale.Enabled = cmbServizi.SelectedIndex <> 1 And a

        b = ((cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4) OrElse cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled And a
        chkValvole.Visible = b

        ' Emitter-count fields show only for terminal indices 2, 3 and 5, and only while the
        ' terminal combo is enabled, which itself needs water.
        b = (cmbTerminale.SelectedIndex = 2 Or cmbTerminale.SelectedIndex = 3 Or cmbTerminale.SelectedIndex = 5) And cmbTerminale.Enabled
        lblNumTerm.Visible = b
        txtNumEmettitori.Visible = b

        ' For service indices 3 and 4, terminal 0 isn't allowed and is replaced by 1 for water or
        ' 2 for air. For all other services, air always forces terminal 2.
        If cmbServizi.SelectedIndex > 2 And cmbServizi.SelectedIndex <= 4 Then
            If cmbTerminale.SelectedIndex = 0 Then
                If a Then cmbTerminale.SelectedIndex = 1 Else cmbTerminale.SelectedIndex = 2
            End If
        Else
            If Not a Then cmbTerminale.SelectedIndex = 2
        End If

        ' Service 5 also excludes terminals 0, 4 and 5, with the same replacement: 1 for water, 2
        ' for air.
        If cmbServizi.SelectedIndex = 5 Then
            If cmbTerminale.SelectedIndex = 0 OrElse cmbTerminale.SelectedIndex = 4 OrElse cmbTerminale.SelectedIndex = 5 Then
                If a Then cmbTerminale.SelectedIndex = 1 Else cmbTerminale.SelectedIndex = 2
            End If
        End If

        ' The three labels are reset on every call, so the " (non possibile)" suffix is added once
        ' and removed again when the type switches back to water.
        ComboItem31.Text = "ACS"
        ComboItem30.Text = "Riscaldamento e ACS"
        ComboItem15.Text = "Riscaldamento, ACS e raffrescamento"
        If a = False Then
            ComboItem31.Text &= " (non possibile)"
            ComboItem30.Text &= " (non possibile)"
            ComboItem15.Text &= " (non possibile)"
            ' With air, service indices 1 and 2 fall back to 0, and 5 falls back to 4.
            If cmbServizi.SelectedIndex = 1 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 2 Then
                cmbServizi.SelectedIndex = 0
            ElseIf cmbServizi.SelectedIndex = 5 Then
                cmbServizi.SelectedIndex = 4
            End If
        End If
        ' Pump power needs the selected service to be centralized in the building, and water
        ' fluid. If no Case matches (index -1), b keeps the value it got in the emitter-count
        ' step.
        Select Case cmbServizi.SelectedIndex
            Case clWizardImpianti_Generatore.E_SERVIZI.Riscaldamento : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case clWizardImpianti_Generatore.E_SERVIZI.ACS : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case clWizardImpianti_Generatore.E_SERVIZI.ACS_Riscaldamento : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento)
            Case clWizardImpianti_Generatore.E_SERVIZI.Raffrescamento : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case clWizardImpianti_Generatore.E_SERVIZI.Risc_Raff : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento)
            Case clWizardImpianti_Generatore.E_SERVIZI.Risc_ACS_Raff : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS)
        End Select
        b = b And a
        txtPotenzaPompe.Enabled = b

        ' Storage is available only for the water fluid. When the "with storage" combo gets
        ' disabled, it is reset to "without" and the chosen storage is cleared.
        cmbAccumulo.Enabled = (fluidoPozzoCaldo() = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA) And cmbConAccumulo.SelectedIndex = 1
        cmbConAccumulo.Enabled = (fluidoPozzoCaldo() = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA)
        btnScegliAccumulo.Enabled = (fluidoPozzoCaldo() = TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA) And cmbConAccumulo.SelectedIndex = 1

        If Not cmbConAccumulo.Enabled Then
            cmbConAccumulo.SelectedIndex = 0
            cmbAccumulo.SelectedIndex = -1
        Else
            If cmbConAccumulo.SelectedIndex = 0 Then cmbAccumulo.SelectedIndex = -1
        End If

        ' The zone-link combo needs a selected generator and more than one zone. With a single
        ' zone, index 0 is forced.
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then cmbUI.SelectedIndex = 0
        ' This replaces the assignment two lines above: btnUI is enabled only when cmbUI is
        ' enabled and the mapped connection is above zero. btnTerm follows terminal indices 4 and
        ' up, like the SelectionChangeCommitted handlers.
        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0
        btnTerm.Enabled = cmbUI.Enabled AndAlso cmbTerminale.SelectedIndex >= 4

        ' Recirculation needs a service with ACS (1, 2 or 5) and ACS centralized in the building.
        cmbRicircolo.Enabled = ((cmbServizi.SelectedIndex = 1 OrElse cmbServizi.SelectedIndex = 2 OrElse cmbServizi.SelectedIndex = 5) AndAlso TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS)
        txtRicircolo.Enabled = cmbRicircolo.Enabled AndAlso cmbRicircolo.SelectedIndex > 0

        ' Distribution (ripartizione) follows the same centralization rule as pump power, and
        ' txtVolume is enabled only when distribution is on.
        Select Case cmbServizi.SelectedIndex
            Case clWizardImpianti_Generatore.E_SERVIZI.Riscaldamento : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
            Case clWizardImpianti_Generatore.E_SERVIZI.ACS : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS
            Case clWizardImpianti_Generatore.E_SERVIZI.ACS_Riscaldamento : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS)
            Case clWizardImpianti_Generatore.E_SERVIZI.Raffrescamento : b = TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
            Case clWizardImpianti_Generatore.E_SERVIZI.Risc_Raff : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento)
            Case clWizardImpianti_Generatore.E_SERVIZI.Risc_ACS_Raff : b = (TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Raffrescamento And TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_ACS)
        End Select
        b = b And a
        cmbRipartisci.Enabled = b
        txtVolume.Enabled = b And cmbRipartisci.SelectedIndex > 0

    End Sub

#Region "IMPORT"
    ''' <summary>
    ''' Re-reads the generators each time and filters them by the current fluid and service index,
    ''' so the list stays in step with cmbTipoGeneratore and cmbServizi.
    ''' </summary>
    Private Sub EsponiGeneratori()
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori2(cmbGeneratore, Generatori, fluidoPozzoCaldo, 1, cmbServizi.SelectedIndex, 0)
    End Sub
    Private Function fluidoPozzoCaldo() As TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO
        ' Type index 1 gives water. Index 0 or -1 (nothing selected) gives air.
        Return IIf(cmbTipoGeneratore.SelectedIndex = 1, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ARIA)
    End Function
    Private Sub EsponiAccumuli()
        ' Re-reads the storages so items just added in the archive dialog appear in the list.
        Accumuli = clWizardImpianti_Helper.leggiAccumuliDaDB(True)
        clWizardImpianti_Helper.riempiComboAccumuli(cmbAccumulo, Accumuli, 99)
    End Sub

#End Region

    ''' <summary>
    ''' Raised before and after each modal dialog opened here.
    ''' </summary>
    Event mostraSpot()
    Event nascondiSpot()
End Class
