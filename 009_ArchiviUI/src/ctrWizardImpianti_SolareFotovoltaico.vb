' A user control that edits one photovoltaic generator inside the plant wizard. It fills the panel
' combo from the archive, and new_load copies the generator's stored values into the inputs.
' Registra writes them back whenever a field loses focus or a selection is committed, reconciles
' terminals with connections and raises Aggiorna so the host can refresh. generatoreDiCalore must
' be assigned before new_load runs. The dialogs opened from here are wrapped in
' mostraSpot/nascondiSpot events, and Controllo checks the required inputs.
Imports DevComponents.Editors
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Solare

Public Class ctrWizardImpianti_SolareFotovoltaico
    Public Event Aggiorna(sender As Object, e As EventArgs)
    ''' <summary>
    ''' While True, Registra returns False without writing, so controls that are still being filled
    ''' by new_load are not copied back into the generator half-populated.
    ''' </summary>
    Dim pEsci As Boolean

    Public impianto As clWizardImpianti
    ''' <summary>
    ''' The generator being edited, shared with the host; new_load reads it and Registra writes into
    ''' it.
    ''' </summary>
    Public generatoreDiCalore As clWizardImpianti_Generatore
    Dim Accumuli As cl_CollezioneAccumulo
    Public Event mostraSpot()
    Public Event nascondiSpot()


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Me.DesignMode = False Then
            ' The combo must be filled here, before new_load tries to reselect the stored panel by
            ' id.
            EsponiPannelli()

            clWizardImpianti_Helper.sistemaTooltip(Me.ToolTip1, Me)

            Me.btnUI.settaIconaPersonalizzata(My.Resources.collegamenti)

            Me.ArchivioToolStripMenuItem.Image = My.Resources.Resources.archivio_16
            Me.ModificaToolStripMenuItem.Image = My.Resources.Resources.modifica_16
            Me.AggiungiToolStripMenuItem.Image = My.Resources.Resources.aggiungi_16

        End If

    End Sub
    Private Sub cmbUI_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbUI.SelectionChangeCommitted
        ' Index 0 does nothing; any higher index opens the connections editor right away, without
        ' a separate button click.
        If Me.cmbUI.SelectedIndex > 0 Then
            Me.btnUI_Click(btnUI, e)
        End If
    End Sub


    ''' <summary>
    ''' Both menu items use this handler; only Modifica passes the selected panel id, while Aggiungi
    ''' leaves idP at 0.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, AggiungiToolStripMenuItem.Click

        On Error Resume Next

        Dim idP As Integer
        ' If no panel is selected the cast fails, the error is skipped by On Error Resume Next,
        ' and idP stays 0.
        If sender Is ModificaToolStripMenuItem Then idP = CType(Me.cmbGeneratore.SelectedItem, Strumenti.clElementoCombo).Id

        RaiseEvent mostraSpot()

        Dim f As New Solare.frmArchivioPannelloFotovoltaico(idP)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The combo is refilled so a new or renamed panel appears, then the panel is
            ' reselected by the id the dialog reports and saved.
            EsponiPannelli()
            trovaPannello(Me.cmbGeneratore, f.idStruttura)
            Registra()

        End If

        RaiseEvent nascondiSpot()


    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnScegliGen.Click

        ' Shows the menu just below the button's bottom-left corner.
        Me.ContextMenuStrip1.Show(Me.btnScegliGen.PointToScreen(New Point(0, Me.btnScegliGen.Height)))

    End Sub

    Private Sub ArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioToolStripMenuItem.Click

        On Error Resume Next

        Dim f As New frmArchivio_SolariFotovoltaici_Seleziona
        f.ShowDialog()

        ' An idSelezione of 0 means nothing was chosen, so the combo and the generator stay
        ' unchanged.
        If f.idSelezione <> 0 Then
            trovaPannello(Me.cmbGeneratore, f.idSelezione)
            Registra()
        End If
        f.Dispose()

    End Sub

    Private Sub btnUI_Click(sender As Object, e As EventArgs) Handles btnUI.Click


        On Error Resume Next

        ' Saving first makes the generator match the current combo index before the editor reads
        ' its Terminali and Connessioni.
        Registra()
        RaiseEvent mostraSpot()

        clWizardImpianti_Helper.UIModifica(False, 0, Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni, Me.cmbUI.SelectedIndex, False)


        RaiseEvent nascondiSpot()


    End Sub

    Private Sub cmbTerminale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged, cmbGeneratore.SelectedIndexChanged, cmbTipoImpianto.SelectedIndexChanged

        abilitaDisabilita()

    End Sub

    ''' <summary>
    ''' Any edit is saved as soon as the control loses focus.
    ''' </summary>
    Private Sub cmbTerminale_LostFocus(sender As Object, e As EventArgs) Handles cmbUI.LostFocus, cmbGeneratore.LostFocus, cmbTipoImpianto.LostFocus, txtAzimuth.LostFocus, txtInclinazione.LostFocus, txtPotenza.LostFocus
        Registra()

    End Sub

    Private Sub cmbGeneratore_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbGeneratore.SelectionChangeCommitted, cmbTipoImpianto.SelectionChangeCommitted
        Registra()

    End Sub


    Private Sub cmbUI_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbGeneratore.MouseWheel, cmbUI.MouseWheel, cmbTipoImpianto.MouseWheel
        clWizardImpianti_Helper.EvitaRotella(sender, e)
    End Sub
    Public Sub new_load()

        pEsci = True


        ' Reselects the stored panel by id; an id that is not in the list leaves the combo with no
        ' selection.
        trovaPannello(Me.cmbGeneratore, Me.generatoreDiCalore.idArchivio)
        Me.cmbUI.SelectedIndex = Me.generatoreDiCalore.connessione

        Me.cmbTipoImpianto.SelectedIndex = Me.generatoreDiCalore.tipofotovoltaico

        Me.txtAzimuth.Value = Me.generatoreDiCalore.Azimuth
        Me.txtInclinazione.Value = Me.generatoreDiCalore.Inclinazione

        ' Potenza is copied only when positive, so a zero keeps the value already in the control.
        If Me.generatoreDiCalore.Potenza > 0 Then Me.txtPotenza.Value = Me.generatoreDiCalore.Potenza

        pEsci = False


        abilitaDisabilita()

    End Sub
    Public Function Registra() As Boolean

        On Error Resume Next

        ' Besides the pEsci guard, nothing is written until a panel is chosen.
        If pEsci = True OrElse Me.cmbGeneratore.SelectedItem Is Nothing Then Return False

        Me.generatoreDiCalore.Sistema = clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.solareFotovoltaico

        Me.generatoreDiCalore.idArchivio = CType(Me.cmbGeneratore.SelectedItem, Strumenti.clElementoCombo).Id
        Me.generatoreDiCalore.areaPannello = CType(Me.cmbGeneratore.SelectedItem, Strumenti.clElementoCombo).Campo1
        ' A panel whose Campo1 is 0 gets area 1 instead.
        If generatoreDiCalore.areaPannello = 0 Then generatoreDiCalore.areaPannello = 1

        Me.generatoreDiCalore.nomepannello = Me.cmbGeneratore.Text

        Me.generatoreDiCalore.Text = CType(Me.cmbGeneratore.SelectedItem, Strumenti.clElementoCombo).Text

        Me.generatoreDiCalore.Potenza = Me.txtPotenza.Value
        Me.generatoreDiCalore.Tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
        Me.generatoreDiCalore.Descrizione = "Pannello solare Fotovoltaico"

        Me.generatoreDiCalore.tipofotovoltaico = Me.cmbTipoImpianto.SelectedIndex

        Me.generatoreDiCalore.numero = 1
        Me.generatoreDiCalore.connessione = Me.cmbUI.SelectedIndex
        Me.generatoreDiCalore.Azimuth = Me.txtAzimuth.Value
        Me.generatoreDiCalore.Inclinazione = Me.txtInclinazione.Value

        Me.generatoreDiCalore.kpv = CType(Me.cmbGeneratore.SelectedItem, Strumenti.clElementoCombo).Campo2

        ' Terminali is created on demand so the helpers below always receive an object.
        If Me.generatoreDiCalore.Terminali Is Nothing Then
            Me.generatoreDiCalore.Terminali = New clWizardImpianti_TerminaliDiGeneratore
        End If

        ' With no connections the terminals are rebuilt from the combo index; otherwise the
        ' existing terminals are checked on their own and then against the connections.
        If generatoreDiCalore.Connessioni.Count = 0 Then
            clWizardImpianti_Helper.Terminali_CoerenzaUI(Me.cmbUI.SelectedIndex, 0, Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni)
        Else
            clWizardImpianti_Helper.Terminali_ControllaCoerenza(0, Me.generatoreDiCalore.Terminali)
            clWizardImpianti_Helper.Terminali_ControllaCoerenzaConConnessioni(0, Me.generatoreDiCalore.Terminali, Me.generatoreDiCalore.Connessioni)
        End If


        RaiseEvent Aggiorna(Me.generatoreDiCalore, New EventArgs)


        Return True
    End Function

    ''' <summary>
    ''' Checks panel, connection, plant type and power in that order and returns False at the first
    ''' gap; the message is shown only when avverti is True.
    ''' </summary>
    Public Function Controllo(ByVal avverti As Boolean) As Boolean


        Dim s As String = ""

        If Me.generatoreDiCalore Is Nothing OrElse Me.cmbGeneratore.SelectedIndex = -1 Then
            s = "Seleziona il pannello"
            If avverti Then clWizardImpianti_Helper.Avverti(s)
            Return False
        ElseIf Me.cmbUI.SelectedIndex = -1 Then
            s = "Seleziona le unità immobiliari a cui l'impianto è connesso"
            If avverti Then clWizardImpianti_Helper.Avverti(s)
            Return False
        ElseIf Me.cmbTipoImpianto.SelectedIndex = -1 Then
            s = "Seleziona il tipo di impianto"
            If avverti Then clWizardImpianti_Helper.Avverti(s)
            Return False
        ElseIf Me.txtPotenza.Value = 0 Then
            s = "Imposta la potenza dell'impianto"
            If avverti Then clWizardImpianti_Helper.Avverti(s)
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub abilitaDisabilita()
        On Error Resume Next

    End Sub

    Private Sub EsponiPannelli()

        clPannelloFotovoltaico.RiempiComboCollettori(Me.cmbGeneratore, True)

    End Sub

    ''' <summary>
    ''' Linear search that returns True as soon as a generator's GUID matches; an empty collection
    ''' gives False.
    ''' </summary>
    Public Function trovaCentrale(ByVal guid As String, ByVal geni As clWizardImpianti_Generatori) As Boolean

        For Each g As clWizardImpianti_Generatore In geni
            If g.GUID = guid Then
                Return True
            End If
        Next

        Return False

    End Function



    ''' <summary>
    ''' Shared helper that selects the first item whose Id equals id.
    ''' </summary>
    Public Shared Sub trovaPannello(ByVal dove As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal id As Integer)
        On Error Resume Next
        ' Clearing the selection first means an id that is not found leaves nothing selected,
        ' rather than the previous panel.
        dove.SelectedIndex = -1
        For i As Integer = 0 To dove.Items.Count - 1
            If CType(dove.Items(i), Strumenti.clElementoCombo).Id = id Then
                dove.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

End Class
