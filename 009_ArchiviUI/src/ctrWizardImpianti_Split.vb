''' <summary>
''' Configures a split heat generator inside the plant wizard. It fills a generator combo filtered
''' by the chosen service, writes the selections into the shared generatoreDiCalore object and
''' raises Aggiorna after each save. The host must set generatoreDiCalore and then call new_load;
''' new_load raises pEsci while it fills the controls, so Registra writes nothing until it finishes.
''' Leaving a combo, committing a generator or opening the link editor saves through Registra. Every
''' modal dialog is wrapped in mostraSpot/nascondiSpot, and Controllo checks that a generator and a
''' link type are chosen.
''' </summary>
Public Class ctrWizardImpianti_Split

#Region "Eventi"

    Event Aggiorna(sender As Object, e As EventArgs)
    Event mostraSpot()
    Event nascondiSpot()

#End Region

#Region "Dichiarazioni"

    ''' <summary>
    ''' While True, Registra returns False and writes nothing, so combos filled by code during
    ''' new_load do not overwrite the stored generator.
    ''' </summary>
    Private pEsci As Boolean
    Public impianto As clWizardImpianti
    Public generatoreDiCalore As clWizardImpianti_Generatore
    ''' <summary>
    ''' Holds the list that EsponiGeneratori last read, and is replaced on every refill.
    ''' </summary>
    Private Generatori As TERMOLOG.Archivi.Elementi.clCollezioneGeneratori

#End Region


    Public Sub New()

        ' Chiamata richiesta dalla progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        If Not DesignMode Then


            ' Runs before the service combo is set up, so the filter uses whatever index
            ' cmbServizi holds at this point; codifica turns any index outside 0–2 into heating.
            EsponiGeneratori()

            clWizardImpianti_Helper.sistemaServiziRidotto(cmbServizi)
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)


            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
        End If
    End Sub

    '#### SE IL TIPO DI IMPIANTO E' AUTONOMO RIDURRE LE SCELTE DEL TIPO DI UI ####'
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        '### SE LA SCELTA E' CENTRALIZZATO
        If cmbTACEN.SelectedIndex = 0 Then
            ComboItem12.Text = "Serve un gruppo di unità o zone"
            cmbUI.Items.AddRange(New Object() {ComboItem8, ComboItem9, ComboItem12})
            '### SE LA SCELTA E' AUTONOMO
        Else
            ComboItem12.Text = "Serve un gruppo di zone"
            cmbUI.Items.AddRange(New Object() {ComboItem9, ComboItem12, ComboItem16})
        End If
        cmbUI.EndUpdate()

        abilitaDisabilita()
    End Sub
    '#### EVENTI DOPO LA SELEZIONE ####
    '### cmbUI 
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        On Error Resume Next
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        '### SE PREMO SU APPLICA QUANDO SONO STATE CAMBIATE LE UI
        If MappaUI(cmbTACEN, cmbUI) > 0 Then btnUI_Click(btnUI, e)
        Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
    End Sub
    '#### PULSANTI ####
    '### btnNuovoGen
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        Dim idGen As Integer

        If sender Is ModificaToolStripMenuItem Then
            With CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
                idGen = .Item2
            End With
        End If

        RaiseEvent mostraSpot()

        Using frmPdC = New frmArchivio_PompaDiCalore(TERMOLOG.Archivi.ClGlobal.folderTemp, idGen, 4, False, 0)
            If frmPdC.ShowDialog() = DialogResult.OK Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frmPdC.idGen, cmbGeneratore)

            End If
        End Using
        RaiseEvent nascondiSpot()
    End Sub
    '### btnTrePuntini
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Converts the button's lower-left corner (0, Height) to screen coordinates, so the menu
        ' opens just under the button.
        ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New System.Drawing.Point(0, btnScegliGen.Height)))
    End Sub
    '### cmbServizi
    Private Sub cmbServizi_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbServizi.SelectionChangeCommitted
        EsponiGeneratori()
    End Sub
    '### cmbTerminali e cmbUI
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged, cmbServizi.SelectedIndexChanged
        abilitaDisabilita()
    End Sub
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus, cmbServizi.LostFocus
        Registra()
    End Sub
    '#### btnUI
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next


        If Not sender Is ArchivioToolStripMenuItem Then
            If Not Registra() Then Exit Sub

            RaiseEvent mostraSpot()

            Call UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, MappaUI(cmbTACEN, cmbUI), cmbTACEN.SelectedIndex = 1)


            RaiseEvent nascondiSpot()
        Else

            Dim frm As New frmArchivio_Generatori_Seleziona
            frm.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = 1
            frm.CtrArchivio_Generatori_Seleziona1.aria = True
            RaiseEvent mostraSpot()
            frm.ShowDialog()

            If frm.idSelezione <> 0 Then
                EsponiGeneratori()
                clWizardImpianti_Helper.trovaGeneratoreInCombo(frm.idSelezione, cmbGeneratore)
                ' The picked generator is missing from the list filtered by the current service,
                ' so no item matched and the index stayed at -1.
                If cmbGeneratore.SelectedIndex = -1 Then
                    Avverti("Il generatore che hai scelto non eroga " & cmbServizi.Text & ". Selezionane uno adatto")
                End If
                Registra()
            End If
            frm.Dispose()
            RaiseEvent nascondiSpot()

        End If
    End Sub
    '#### ALTRO
    '### cmbGeneratore
    Private Sub cmbGeneratore_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub
    '### cmbUI
    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbGeneratore.MouseWheel, cmbUI.MouseWheel, cmbServizi.MouseWheel
        EvitaRotella(sender, e)
    End Sub

#Region "Metodi"

    ''' <summary>
    ''' Order matters here. The service comes first because EsponiGeneratori filters by it. Setting
    ''' cmbTACEN to 1 fills cmbUI with the autonomous list, and only after that can deMappaUI's
    ''' index point at the right item.
    ''' </summary>
    Public Sub new_load()
        pEsci = True

        cmbServizi.SelectedIndex = decodifica(generatoreDiCalore.Servizi)


        EsponiGeneratori()

        cmbTACEN.SelectedIndex = 1
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)

        cmbUI.SelectedIndex = deMappaUI(cmbTACEN, generatoreDiCalore.connessione)
        txtNumSplit.Value = generatoreDiCalore.numTerminali

        pEsci = False
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Returns Integer 0 or 1, which becomes False or True. The tuple gives the name in Item1, the
    ''' archive id in Item2 and the power in Item5; installation, type, cascade mode and battery are
    ''' fixed values for a split.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If pEsci Then Return 0
        If cmbGeneratore.SelectedItem Is Nothing Then Return 0
        With CType(cmbGeneratore.SelectedItem, Tuple(Of String, Integer, Integer, Integer, Single))
            generatoreDiCalore.idArchivio = .Item2
            generatoreDiCalore.Potenza = .Item5

            generatoreDiCalore.Text = .Item1
        End With

        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.ESTERNO
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.Split
        generatoreDiCalore.Descrizione = "Split"

        '### SERVIZIO
        generatoreDiCalore.Servizi = codifica(cmbServizi.SelectedIndex)

        generatoreDiCalore.Batteria = False

        '### CENTRALIZZATO / AUTONOMO
        generatoreDiCalore.tipoimpianto = cmbTACEN.SelectedIndex
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numTerminali = txtNumSplit.Value
        generatoreDiCalore.connessione = MappaUI(cmbTACEN, cmbUI)

        If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        ' With no connections yet, terminals are built from the link type. Otherwise the existing
        ' terminals are checked on their own and then against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            Terminali_CoerenzaUI(MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return 1
    End Function

    ''' <summary>
    ''' The parameter avverti hides the Avverti routine because VB names ignore case, so the warning
    ''' must be called through clWizardImpianti_Helper.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean

        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            Dim messaggio As String : messaggio = ""
            messaggio = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return 0
        End If

        If controllaCombo(cmbUI) = 0 Then
            Dim messaggio As String : messaggio = "Seleziona a chi è collegata la centrale"
            If avverti Then clWizardImpianti_Helper.Avverti(messaggio)
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Link controls need a selected generator and more than one zone. With exactly one zone, cmbUI
    ''' is forced to its first item.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            cmbUI.SelectedIndex = 0
        End If

        ' This overrides the earlier btnUI assignment. For example, when cmbUI is enabled but
        ' MappaUI gives 0, the button stays disabled.
        btnUI.Enabled = cmbUI.Enabled AndAlso MappaUI(cmbTACEN, cmbUI) > 0

    End Sub

    ''' <summary>
    ''' Rebuilding the combo loses the current selection, so callers reselect with
    ''' trovaGeneratoreInCombo. The list is limited to water heat pumps that provide the selected
    ''' service.
    ''' </summary>
    Private Sub EsponiGeneratori()
        '### 1a OPERAZIONE - definizione dei generatori
        'Selezione generatori dall'archivio, in base ai filtri precedentemente applicati dall'utente
        Generatori = leggiGeneratoriDaDB(True)

        'Creazione combo da cui sceglierò il generatore
        riempiComboGeneratori2(cmbGeneratore, Generatori, TERMOLOG.Archivi.Elementi.Generatore.E_FLUIDO.ACQUA, TERMOLOG.Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE, codifica(cmbServizi.SelectedIndex), 0)
    End Sub
    ''' <summary>
    ''' Maps the combo index to a service: 0 is H, 1 is C and 2 is HC. Any other value, such as -1
    ''' when nothing is selected, falls back to H.
    ''' </summary>
    Private Function codifica(cosa As Integer) As clWizardImpianti_Generatore.E_SERVIZI
        Select Case cosa
            Case 0
                Return clWizardImpianti_Generatore.E_SERVIZI.H
            Case 1
                Return clWizardImpianti_Generatore.E_SERVIZI.C
            Case 2
                Return clWizardImpianti_Generatore.E_SERVIZI.HC

        End Select
        Return clWizardImpianti_Generatore.E_SERVIZI.H
    End Function
    ''' <summary>
    ''' Inverse of codifica, giving a combo index; for example HC gives 2, and 2 maps back to HC. An
    ''' unrecognised value gives 0.
    ''' </summary>
    Private Function decodifica(cosa As Integer) As clWizardImpianti_Generatore.E_SERVIZI
        Select Case cosa
            Case clWizardImpianti_Generatore.E_SERVIZI.H
                Return 0
            Case clWizardImpianti_Generatore.E_SERVIZI.C
                Return 1
            Case clWizardImpianti_Generatore.E_SERVIZI.HC
                Return 2
        End Select
        Return 0
    End Function

#End Region


End Class
