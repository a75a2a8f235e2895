' A user control where the wizard picks a heat-pump water heater from the archive and says what it
' serves. The choice is written into the shared generatoreDiCalore object. The constructor fills
' cmbGeneratore from the database. The caller then assigns generatoreDiCalore and calls new_load
' to restore earlier choices. Registra copies the selected generator and a set of fixed values
' into that object, reconciles its terminals and connections, and raises Aggiorna. Each modal
' dialog opened here is wrapped in mostraSpot and nascondiSpot.
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Public Class ctrWizardImpianti_ScaldaAcquaPDC

#Region "PUBLIC"

    Public impianto As clWizardImpianti
    ''' <summary>
    ''' Must be assigned before new_load or Registra runs, because both read and write it directly.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore

#End Region 'PUBLIC

#Region "Private Class Level Variables"

    ''' <summary>
    ''' While True, Registra returns False without writing anything; new_load sets it while it
    ''' restores the combos.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Generator list last read from the database; EsponiGeneratori refreshes it.
    ''' </summary>
    Private Generatori As clCollezioneGeneratori

#End Region

#Region "EVENTI"

    ''' <summary>
    ''' Raised at the end of every successful Registra, with generatoreDiCalore as sender.
    ''' </summary>
    Public Event Aggiorna(sender As Object, e As EventArgs)
    Public Event mostraSpot()
    Public Event nascondiSpot()

#End Region

#Region "CONSTRUCTOR & DESTRUCTORS"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then
            EsponiGeneratori()
            clWizardImpianti_Helper.sistemaUI(cmbUI)
            clWizardImpianti_Helper.sistemaTooltip(ToolTip1, Me)
            Me.btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            Me.ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16


        End If
    End Sub

#End Region 'CONSTRUCTOR & DESTRUCTORS

#Region "EVENT HANDLERS"

    ''' <summary>
    ''' The cmbUI choices depend on cmbTACEN: index 0 offers items 8, 9 and 12, and any other index
    ''' offers 9, 12 and 16. Item 12 also gets a different caption, so the same cmbUI index can mean
    ''' a different connection.
    ''' </summary>
    Private Sub cmbTACEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTACEN.SelectedIndexChanged
        On Error Resume Next
        Me.cmbUI.BeginUpdate()

        Me.cmbUI.Items.Clear()

        If Me.cmbTACEN.SelectedIndex = 0 Then
            Me.ComboItem12.Text = "Serve un gruppo di unità o zone"
            Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem8, Me.ComboItem9, Me.ComboItem12})
        Else
            Me.ComboItem12.Text = "Serve un gruppo di zone"
            Me.cmbUI.Items.AddRange(New Object() {Me.ComboItem9, Me.ComboItem12, Me.ComboItem16})
        End If
        Me.cmbUI.EndUpdate()

    End Sub
    Private Sub btnNuovoGen_Click(sender As Object, e As EventArgs) Handles AggiungiToolStripMenuItem.Click, ModificaToolStripMenuItem.Click
        On Error Resume Next
        Dim id As Integer
        ' Modifica passes the archive id of the selected generator; Aggiungi leaves id at 0 when
        ' the archive form opens.
        If sender Is ModificaToolStripMenuItem Then
            ' Tuple layout as Registra uses it: Item1 is the caption, Item2 the archive id and
            ' Item5 the power.
            Dim t As Tuple(Of String, Integer, Integer, Integer, Single) = cmbGeneratore.SelectedItem
            id = t.Item2
        End If

        RaiseEvent mostraSpot()
        Using newGen As New frmArchivio_PompaDiCalore(ClGlobal.folderTemp, id, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, True, clPompaDiCalore.E_FonteEnergia.a_Elettrica)
            ' On OK the combo is reloaded so a new or renamed generator appears, and then the
            ' saved idGen is selected.
            If newGen.ShowDialog = Windows.Forms.DialogResult.OK Then

                EsponiGeneratori()

                clWizardImpianti_Helper.trovaGeneratoreInCombo(newGen.idGen, cmbGeneratore)
            End If
        End Using
        RaiseEvent nascondiSpot()

    End Sub
    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click
        ' Opens the menu just below the lower-left corner of the button.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New Point(0, Me.btnScegliGen.Height)))

    End Sub
    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectedIndexChanged, cmbUI.SelectedIndexChanged
        abilitaDisabilita()
    End Sub
    ''' <summary>
    ''' Leaving either combo saves the current state.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbGeneratore.LostFocus, cmbUI.LostFocus
        Registra()
    End Sub
    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click, ArchivioToolStripMenuItem.Click
        On Error Resume Next
        ' The archive selector is limited to heat pumps that supply water. A nonzero idSelezione
        ' means a pick was made. If the combo then has no selection, the chosen generator was not
        ' among those listed, so the user is warned.
        If sender Is ArchivioToolStripMenuItem Then
            Dim newarch As New frmArchivio_Generatori_Seleziona

            newarch.CtrArchivio_Generatori_Seleziona1.sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.pompadicalore
            newarch.CtrArchivio_Generatori_Seleziona1.acqua = True

            RaiseEvent mostraSpot()
            newarch.ShowDialog()

            If newarch.idSelezione <> 0 Then
                Me.EsponiGeneratori()

                clWizardImpianti_Helper.trovaGeneratoreInCombo(newarch.idSelezione, cmbGeneratore)
                If cmbGeneratore.SelectedIndex = -1 Then
                    clWizardImpianti_Helper.Avverti("Il generatore che hai scelto non eroga ACS. Selezionane uno adatto")
                End If
                Registra()
            End If

            RaiseEvent nascondiSpot()
        Else
            ' Saves first so that the terminals and connections exist before UIModifica edits
            ' them. The last argument is True only when cmbTACEN is at index 1.
            If Not Me.Registra Then Exit Sub
            RaiseEvent mostraSpot()
            clWizardImpianti_Helper.UIModifica(False, 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni, clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), Me.cmbTACEN.SelectedIndex = 1)
            RaiseEvent nascondiSpot()
        End If
    End Sub
    Private Sub cmbGasCombustibileFossile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted

        Me.Registra()

    End Sub
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted

        On Error Resume Next

        ' Aligns the terminals with the new cmbUI choice. When MappaUI is above 0 the editor
        ' opens, and afterwards the terminals are aligned again so that the edits agree with the
        ' choice.
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
        If clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI) > 0 Then
            Me.btnUI_Click(Me.btnUI, e)
        End If
        clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.MappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)

    End Sub
    Private Sub cmbUI_MouseWheel(sender As Object, e As MouseEventArgs) Handles cmbGeneratore.MouseWheel, cmbUI.MouseWheel
        ' Passes mouse-wheel events over both combos to EvitaRotella.
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub

#End Region 'EVENT HANDLERS

#Region "PUBLIC"

    ''' <summary>
    ''' Order matters here. Setting cmbTACEN to 1 refills cmbUI with items 9, 12 and 16, so
    ''' deMappaUI must run after it to turn the stored connessione into an index of that new list.
    ''' abilitaDisabilita runs last, after pEsci is cleared.
    ''' </summary>
    Public Sub new_load()

        pEsci = True

        clWizardImpianti_Helper.trovaGeneratoreInCombo(Me.generatoreDiCalore.idArchivio, cmbGeneratore)
        Me.cmbTACEN.SelectedIndex = 1
        cmbUI.SelectedIndex = clWizardImpianti_Helper.deMappaUI(cmbTACEN, generatoreDiCalore.connessione)

        pEsci = False
        abilitaDisabilita()


    End Sub
    ''' <summary>
    ''' Checks the generator first and then cmbUI, and returns True only if both pass. avverti
    ''' decides whether the first failure is shown to the user.
    ''' </summary>
    Public Function Controllo(avverti As Boolean) As Boolean

        If generatoreDiCalore Is Nothing OrElse cmbGeneratore.SelectedIndex = -1 Then
            Dim msg As String = ""
            msg = "Seleziona il generatore"
            If avverti Then clWizardImpianti_Helper.Avverti(msg)
            Return False
        Else
            If Not clWizardImpianti_Helper.controllaCombo(cmbUI) Then
                Dim mss As String = "Seleziona a chi è collegata la centrale"
                If avverti Then clWizardImpianti_Helper.Avverti(mss)
                Return False
            Else
                Return True
            End If
        End If

    End Function
    Public Function Registra() As Boolean
        If pEsci Then Return False

        If Me.cmbGeneratore.SelectedItem Is Nothing Then

            Return False

        Else

            ' Saving needs a generator selected; the other fields below are fixed values for a
            ' single water-only heat pump installed indoors.
            Dim selItem As Tuple(Of String, Integer, Integer, Integer, Single) = Me.cmbGeneratore.SelectedItem

            generatoreDiCalore.idArchivio = selItem.Item2
            generatoreDiCalore.Potenza = selItem.Item5
            generatoreDiCalore.Text = selItem.Item1
            generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
            generatoreDiCalore.tipoimpianto = Me.cmbTACEN.SelectedIndex
            generatoreDiCalore.Descrizione = "Scalda acqua a pdc"
            generatoreDiCalore.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W
            generatoreDiCalore.Batteria = False
            generatoreDiCalore.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.CASCATA
            generatoreDiCalore.numero = 1
            generatoreDiCalore.installazione = clWizardImpianti_Generatore.E_INSTALLAZIONE.INTERNO

            generatoreDiCalore.tipoimpianto = Me.cmbTACEN.SelectedIndex

            ' connessione stores the combined cmbTACEN and cmbUI mapping, the same value that
            ' deMappaUI turns back into a cmbUI index.
            generatoreDiCalore.connessione = clWizardImpianti_Helper.mappaUI(cmbTACEN, cmbUI)

            If generatoreDiCalore.Terminali Is Nothing Then generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore

            ' With no connections yet, the terminals are built from the cmbUI mapping. Otherwise
            ' the existing terminals are checked on their own and then against the existing
            ' connections.
            If generatoreDiCalore.Connessioni.Count = 0 Then
                clWizardImpianti_Helper.Terminali_CoerenzaUI(clWizardImpianti_Helper.mappaUI(cmbTACEN, cmbUI), 0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
            Else
                clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, generatoreDiCalore.Terminali)
                clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, generatoreDiCalore.Terminali, generatoreDiCalore.Connessioni)
            End If

            RaiseEvent Aggiorna(generatoreDiCalore, New EventArgs)

            Return True
        End If

    End Function

#End Region 'PUBLIC

#Region "PRIVATE"

    Private Sub abilitaDisabilita()
        On Error Resume Next
        ' cmbUI needs a selected generator and more than one zone. With a single zone, cmbUI is
        ' set to its first item.
        Me.cmbUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)
        btnUI.Enabled = (Me.cmbGeneratore.SelectedIndex <> -1 AndAlso TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone > 1)

        If TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
            cmbUI.SelectedIndex = 0
        End If

        ' Overrides the value set above: btnUI also needs the mapping to be above 0, so a choice
        ' mapping to 0 leaves the editor button disabled.
        btnUI.Enabled = (Me.cmbUI.Enabled AndAlso clWizardImpianti_Helper.mappaUI(cmbTACEN, cmbUI) > 0)

    End Sub
    Private Sub EsponiGeneratori()
        ' Reads the database again on every call. The combo is then filtered to air-source heat
        ' pumps, with 1 as the last filter argument.
        Generatori = clWizardImpianti_Helper.leggiGeneratoriDaDB(True)
        clWizardImpianti_Helper.riempiComboGeneratori(Me.cmbGeneratore, Generatori, Generatore.E_FLUIDO.aria, Generatore.E_SISTEMA_GENERAZIONE.pompadicalore, 1)
    End Sub

#End Region 'PRIVATE

    ''' <summary>
    ''' Handler for btnUI.Load; it takes no action.
    ''' </summary>
    Private Sub btnUI_Load(sender As Object, e As EventArgs) Handles btnUI.Load

    End Sub

    Private Sub btnNuovoGen_Load(sender As Object, e As EventArgs)

    End Sub

End Class
