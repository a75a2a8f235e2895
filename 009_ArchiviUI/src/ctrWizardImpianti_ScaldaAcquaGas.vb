' A Windows Forms user control lets the user pick a gas water heater from the generator archive
' and state which units or zones it serves. Its choices are written into the shared
' generatoreDiCalore object. Combo changes, focus loss and the archive dialogs all lead to
' Registra, which copies the selected combo tuple and fixed heater values into generatoreDiCalore,
' reconciles terminals with connections and raises Aggiorna. Every dialog is wrapped between
' mostraSpot and nascondiSpot. The host must assign generatoreDiCalore and then call new_load,
' which blocks Registra through pEsci while it fills the combos.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Public Class ctrWizardImpianti_ScaldaAcquaGas
    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Event mostraSpot()
    Public Event nascondiSpot()

    ''' <summary>
    ''' While True, Registra returns False without writing anything, so that selections made by code
    ''' during new_load do not overwrite generatoreDiCalore.
    ''' </summary>
    Private pEsci As Boolean

    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Registra and the terminal handlers read and write this object without checking it for
    ''' Nothing, apart from the check in Controllo.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore

    ''' <summary>
    ''' Holds the collection last read by EsponiGeneratori and is refreshed after each archive
    ''' dialog that changes or picks a generator.
    ''' </summary>
    Private Generatori As clCollezioneGeneratori

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            ' This runs only at run time, so the designer never reads the database.
            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            Call clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            Me.ArchivioToolStripMenuItem.Image = My.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.aggiungi_16
        End If
    End Sub

    ''' <summary>
    ''' Rebuilding the list clears the cmbUI selection. Index 0 offers items 8, 9 and 12, and any
    ''' other index offers items 9, 12 and 16, so MappaUI must read cmbUI against the list built
    ''' here. ComboItem12 is shared by both lists and only its caption changes.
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

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click
        On Error Resume Next
        ' Stays 0 for Aggiungi, so the dialog opens without an existing archive id. For Modifica
        ' it takes the archive id held in Item2 of the selected tuple.
        Dim tag As Integer

        If sender Is ModificaToolStripMenuItem Then
            Dim scelto As Tuple(Of String, Integer, Integer, Integer, Single)
            scelto = cmbGeneratore.SelectedItem
            tag = scelto.Item2
        End If

        RaiseEvent mostraSpot()

        Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.H2O, tag)


        ' After OK the combo is refilled so a new or renamed generator appears, its id is
        ' reselected, and the choice is recorded.
        If f.ShowDialog = DialogResult.OK Then
            EsponiGeneratori()
            clWizardImpianti_Helper.trovaGeneratoreInCombo(f.id, cmbGeneratore)
            Registra()
        End If
        f.Dispose()

        RaiseEvent nascondiSpot()


    End Sub


    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu just below the button's bottom-left corner, because the point (0, Height)
        ' is converted to screen coordinates.
        Me.ContextMenuStrip1.Show(btnScegliGen.PointToScreen(New Point(0, btnScegliGen.Height)))
    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        abilitaDisabilita()
    End Sub

    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        Call Registra()
    End Sub

    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next

        ' The selection dialog is limited to SCALDAACQUAGAS water systems, and an idSelezione of 0
        ' means the user picked nothing.
        If sender Is ArchivioToolStripMenuItem Then

            Dim f As New frmArchivio_Generatori_Seleziona
            f.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
            f.CtrArchivio_Generatori_Seleziona1.acqua = True

            RaiseEvent mostraSpot()

            f.ShowDialog()
            If f.idSelezione <> 0 Then
                Call EsponiGeneratori()
                Call clWizardImpianti_Helper.trovaGeneratoreInCombo(f.idSelezione, cmbGeneratore)

                ' The combo lists only ACQUA/SCALDAACQUAGAS generators, so an index of -1 means
                ' the chosen generator is not one of them.
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga ACS. Selezionane uno adatto")
                End If

                Call Registra()
            End If
            f.Dispose()

            RaiseEvent nascondiSpot()
        Else
            ' The choice is recorded before the terminal editor opens. When Registra refuses,
            ' because loading is under way or no generator is selected, the editor is not shown.
            If Not Registra() Then
                Exit Sub
            End If

            RaiseEvent mostraSpot()

            clWizardImpianti_Helper.UIModifica(False,
                                               0,
                                               generatoreDiCalore.Terminali,
                                               generatoreDiCalore.Connessioni,
                                               clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI),
                                               cmbTACEN.SelectedIndex = 1)

            RaiseEvent nascondiSpot()
        End If
    End Sub

    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted

        On Error Resume Next

        ' Coherence is applied both before and after the button handler. This keeps terminals
        ' matched to the mapped value when no dialog opens (MappaUI of 0) and after the user edits
        ' terminals in the dialog.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            btnUI_Click(btnUI, e)
        End If

        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub

    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbUI.MouseWheel, cmbGeneratore.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

    Public Sub new_load()
        pEsci = True

        cmbGeneratore.BeginUpdate()
        clWizardImpianti_Helper.trovaGeneratoreInCombo(generatoreDiCalore.idArchivio, cmbGeneratore)
        cmbGeneratore.EndUpdate()

        ' Setting index 1 fires cmbTACEN_SelectedIndexChanged, which builds the cmbUI list before
        ' deMappaUI picks an index in it.
        cmbTACEN.SelectedIndex = 1
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        pEsci = False
        abilitaDisabilita()
    End Sub

    ''' <summary>
    ''' Checks are made in order and stop at the first failure: the generator first, then the
    ''' connection combo. A warning is shown only when avverti is True.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean

        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            Dim m As String = ""
            m = "Seleziona il generatore"

            If avverti Then
                Call clWizardImpianti_Helper.Avverti(m)
            End If

            Return False
        ElseIf Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
            Dim m As String = "Seleziona a chi è collegata la centrale"

            If avverti Then
                Call clWizardImpianti_Helper.Avverti(m)
            End If

            Return False
        End If
        Return True
    End Function

    Public Function Registra() As Boolean

        If pEsci = True OrElse cmbGeneratore.SelectedItem Is Nothing Then
            Return False
        End If

        ' In the tuple, Item1 is the display text, Item2 the archive id and Item5 the power.
        Dim SceltoGeneratore As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem

        generatoreDiCalore.idArchivio = SceltoGeneratore.Item2 'id archivio
        generatoreDiCalore.Potenza = SceltoGeneratore.Item5
        generatoreDiCalore.Text = SceltoGeneratore.Item1

        ' These values are fixed for this control: a single interior heater that serves the W
        ' service only, in cascade mode, with no battery.
        generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
        generatoreDiCalore.Descrizione = "Scalda acqua a gas"
        generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
        generatoreDiCalore.Batteria = False
        generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
        generatoreDiCalore.numero = 1
        ' The combo index is cast straight to E_TIPO_IMPIANTO, so the order of the cmbTACEN items
        ' must follow the enum values.
        generatoreDiCalore.tipoimpianto = CType(cmbTACEN.SelectedIndex, clWizardImpianti_Generatore.E_TIPO_IMPIANTO)
        generatoreDiCalore.connessione = clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI)
        generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO

        If generatoreDiCalore.Terminali Is Nothing Then
            generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        End If

        ' With no connections yet, terminals are built from the UI mapping. Otherwise the existing
        ' terminals are checked on their own and then against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        End If

        ' The sender is generatoreDiCalore, not the control.
        RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

        Return True

    End Function

    ''' <summary>
    ''' With more than one zone and a generator selected, cmbUI is enabled, and btnUI also needs
    ''' MappaUI &gt; 0. For example, with gb_numZone = 3 and MappaUI = 0, the combo is enabled but
    ''' the button is not. With exactly one zone, cmbUI is disabled and forced to index 0.
    ''' </summary>
    Private Sub abilitaDisabilita()
        On Error Resume Next
        cmbUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        btnUI.Enabled = cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1

        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            cmbUI.SelectedIndex = 0
        End If

        btnUI.Enabled = cmbUI.Enabled AndAlso clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0
    End Sub

    Private Sub EsponiGeneratori()
        ' The generators are reread from the database each time, and the combo is then filled only
        ' with ACQUA-fluid SCALDAACQUAGAS entries.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)

        Call clWizardImpianti_Helper.riempiComboGeneratori(cmbGeneratore,
                                               Generatori,
                                               Elementi.Generatore.E_FLUIDO.ACQUA,
                                               Elementi.Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS,
                                               1)
    End Sub
End Class
