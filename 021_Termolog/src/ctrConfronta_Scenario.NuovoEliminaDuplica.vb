' Edits one energy-renovation scenario: its name, notes, flags and renovation type, plus the list
' of substitutions shown in ListView1. The handlers read the absolute value of each row's Tag as
' that row's index into Scenario.Sostituzioni. Selecting a row loads a clone of that substitution
' into the detail panel CtrConfrontaIntervento1; a saved edit is written back at pIndiceSel when
' the user switches rows or confirms. Adding appends a Sostituzione, selects the last row and
' enters add mode, where OK commits and Cancel removes that last entry; outside add mode OK and
' Cancel raise FinitoOK or FinitoAnnulla for the host. Scenario and Scenari must be set before
' new_load runs.
Imports Termolog.Archivi
Imports Termolog.Archivi.Certificazione
Partial Public Class ctrConfronta_Scenario
    Inherits System.Windows.Forms.UserControl

    Private WithEvents ctrSelezione As ctrConfronta_Selezione
    ''' <summary>
    ''' When True, ListView1_SelectedIndexChanged skips saving pending detail edits; it is raised
    ''' around selections made by code so that no save is attempted.
    ''' </summary>
    Private Property pEsci As Boolean = True
    Private Property pAggiungiElemento As Boolean
    ''' <summary>
    ''' Receives the GUID passed to the constructor.
    ''' </summary>
    Private Property pGUID_UI_o_EDIFICIO_o_EI As String = ""
    Private pDiagnosi As Boolean = False
    ''' <summary>
    ''' Set by key presses, deletion and duplication and cleared on load and on OK; in add mode it
    ''' makes Cancel ask before abandoning.
    ''' </summary>
    Private Property pModificato As Boolean
    ''' <summary>
    ''' Index in Scenario.Sostituzioni of the substitution loaded in the detail panel; -1 after a
    ''' deletion means there is nothing to write back.
    ''' </summary>
    Private Property pIndiceSel As Integer
    Public Property Diagnosi As Boolean
        Get
            Return pDiagnosi
        End Get
        Set(value As Boolean)
            pDiagnosi = value
        End Set
    End Property
    ''' <summary>
    ''' -1 means no preselection; any other value is used by new_load as a row position in
    ''' ListView1.
    ''' </summary>
    Public Property IDSostituzioneSelezionata As Integer

    Public Sub New(_GUID As String)
        InitializeComponent()
        pGUID_UI_o_EDIFICIO_o_EI = _GUID
        Me.initForm()
    End Sub
    ''' <summary>
    ''' Add mode: the OK button shows the Aggiungi caption and the scenario-level fields are locked,
    ''' so only the new substitution can be edited until it is committed or cancelled.
    ''' </summary>
    Private Property AggiungiElemento As Boolean
        Get
            Return pAggiungiElemento
        End Get
        Set(value As Boolean)
            pAggiungiElemento = value

            If value Then
                OK_Button.Text = My.Resources.Aggiungi
            Else
                OK_Button.Text = "&OK"
            End If

            cmbREN.Enabled = Not value
            txtNome.Enabled = Not value
            chkRistrImportante90.Enabled = Not value
            chkScenarioScelto192_IncludiAPE90.Enabled = Not value
        End Set
    End Property

    Public Property Scenario As Scenario
    Public Property Scenari As Scenari
    ''' <summary>
    ''' Shortcuts apply only when neither text box has focus: Delete on the list deletes, Ctrl+Enter
    ''' confirms, Esc cancels, and V redisplays the list and selects its last row.
    ''' </summary>
    Private Sub frmIntervento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        On Error Resume Next

        If Not (txtNome.Focused Or txtDescrizioneSostituzione.Focused) Then

            Select Case e.KeyCode

                Case Keys.Insert

                Case Keys.Delete

                    If ListView1.Focused Then btnElimina.PerformClick()

                Case Keys.Return

                    If e.Control Then OK_Button.PerformClick()

                Case Keys.Escape

                    If txtNome.Focused Or txtDescrizioneSostituzione.Focused Then Exit Sub

                    Cancel_Button.PerformClick()
                    Exit Sub

                Case Keys.V
                    If ListView1.Focused Then
                        Mostra()
                        ListView1.Items(ListView1.Items.Count - 1).Selected = True
                    End If

            End Select

        End If

        ' Any key press reaching this line marks the control as modified, so a later Cancel in add
        ' mode asks for confirmation.
        pModificato = True

    End Sub

    ''' <summary>
    ''' Fills the list and the substitution menu, applies the preselected row and then clears the
    ''' modified flag.
    ''' </summary>
    Public Sub new_load()

        On Error Resume Next

        Mostra()

        CaricaSostituzioniNelMenu()

        Cancel_Button = Cancel_Button

        If IDSostituzioneSelezionata <> -1 Then
            If ListView1.Items.Count > 0 Then
                ListView1.Items(IDSostituzioneSelezionata).Selected = True
            End If
        End If

        ' Cleared after loading, so that filling the controls is not treated as a user change.
        pModificato = False

        txtNome.Focus()

    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        ' Column widths are recalculated each time the name box gains focus.
        SistemaLColonne()
    End Sub
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        Me.Text = My.Resources.Scenario & txtNome.Text
    End Sub

    ''' <summary>
    ''' Rejects an empty or blank name, then saves any pending detail edit into slot pIndiceSel
    ''' before copying the form fields into Scenario.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If

        'segnala le modifiche all'elemento che c'è nella control panel
        If CtrConfrontaIntervento1.Modificato Then
            ' If the detail panel refuses to save, the whole confirmation stops and Scenario is
            ' left unchanged.
            If Not CtrConfrontaIntervento1.Salva Then Exit Sub
            If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then Scenario.Sostituzioni(pIndiceSel) = CtrConfrontaIntervento1.Sostituzione
        End If

        Scenario.RistrutturazioneImportante90 = chkRistrImportante90.Checked
        Scenario.Note = txtDescrizioneSostituzione.Text
        Scenario.Descrizione = txtNome.Text

        Scenario.ScenarioScelto192_IncludiAPE90 = chkScenarioScelto192_IncludiAPE90.Checked

        ' The renovation type comes from the combo only while it is visible; otherwise it is reset
        ' to NONASSEGNATO.
        If cmbREN.Visible Then
            Scenario.TipoDiIntervento = getCombo()
        Else
            Scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO
        End If

        pModificato = False

        ' Keeps at most one flagged scenario per TipoDiIntervento: if scenarios A and B share type
        ' X and A is flagged, confirming B as flagged clears A, while scenarios of another type
        ' keep their flag.
        If Scenario.ScenarioScelto192_IncludiAPE90 Then
            For Each sce As Scenario In Scenari
                If sce.GUID <> Scenario.GUID And
                    sce.TipoDiIntervento = Scenario.TipoDiIntervento And
                    sce.ScenarioScelto192_IncludiAPE90 Then
                    sce.ScenarioScelto192_IncludiAPE90 = False
                End If
            Next
        End If

        ' In add mode, OK commits the new entry and keeps the control open instead of notifying
        ' the host.
        If pAggiungiElemento Then
            'fix temporaneo, chiunque sia la porcheria fatta in ctrConfrontaIntervento
            'secondo me in fase di caricamento con la multi sostituzione
            If CtrConfrontaIntervento1.ListaIdPrima2.Count > 1 Then
                Dim ss As Sostituzione
                For i = 0 To CtrConfrontaIntervento1.ListaIdPrima2.Count - 1
                    ss = CtrConfrontaIntervento1.Sostituzione.Clone()
                    ss.IdPrima = CtrConfrontaIntervento1.ListaIdPrima2(i)
                    ss.IdDopo = CtrConfrontaIntervento1.ListaIdDopo2(i)
                    ss.DescPrima = CtrConfrontaIntervento1.ListaDescPrima(i)
                    ss.DescDopo = CtrConfrontaIntervento1.ListaDescDopo(i)
                    Scenario.Sostituzioni.Add(ss)
                    ss = Nothing
                Next
                Scenario.Sostituzioni.Remove(CtrConfrontaIntervento1.Sostituzione)
            End If
            ' Emptied so that the next addition starts without leftover pairs.
            CtrConfrontaIntervento1.ListaIdPrima2.Clear()
            AggiungiElemento = False
            ' The selected position is saved before Mostra rebuilds the list and is restored with
            ' pEsci raised, so the selection handler reloads the row without trying to save first.
            Dim indiceSel As Integer = -1
            If ListView1.SelectedItems.Count > 0 Then indiceSel = ListView1.SelectedItems(0).Index
            Me.Mostra()
            If indiceSel <> -1 Then
                pEsci = True
                ListView1.Items(indiceSel).Selected = True
                pEsci = False
            End If
        Else
            RaiseEvent FinitoOK(Me, New EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' In add mode the new entry is always the last one in Sostituzioni; after confirmation when
    ''' something changed, generator and UTA accessories are removed before the entry itself is
    ''' dropped.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        If pAggiungiElemento Then
            If CtrConfrontaIntervento1.Modificato Or pModificato Then
                If MsgBox(My.Resources.Abbandonare_l_inserimento_dati, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            End If
            If Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                'rimuove solo gli accessori aggiunti
                Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(ClGlobal.folderTemp, Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1), ClGlobal.edificio)
            End If
            If Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then
                'rimuove solo gli accessori aggiunti
                Sostituzione.RemoveAccessori_SostituzioneUTA(Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1), ClGlobal.edificio)
            End If
            Scenario.Sostituzioni.RemoveAt(Scenario.Sostituzioni.Count - 1)
            ' The "A" tag makes the selection handler ignore the change caused by removing the
            ' row.
            ListView1.Tag = "A"
            ListView1.SelectedItems(0).Remove()
            ListView1.Tag = ""
            CtrConfrontaIntervento1.Modificato = False
            AggiungiElemento = False
            ' Selects the first remaining row, or hides the detail panel when the list is empty.
            If ListView1.Items.Count > 0 Then
                pEsci = True
                ListView1.Items(0).Selected = True
                pEsci = False
            Else
                CtrConfrontaIntervento1.Visible = False
            End If

            MostraSelezione()

        Else
            RaiseEvent FinitoAnnulla(Me, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the combo value: only Componente_Edilizio and Pannelli_Solari open an item,
    ''' through their menu entries; the other types do nothing here.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click

        On Error Resume Next

        Select Case getCombo()

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Componente_Edilizio

                SostituzioneDiStrutturaToolStripMenuItem.PerformClick()

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Chiusure_Oscuranti

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Schermature_Mobili

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Pellicole_Solari

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Sistemi_BACS

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.Pannelli_Solari

                PannelloSolareToolStripMenuItem.PerformClick()

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1

        End Select

    End Sub

    ''' <summary>
    ''' Takes the entry index from the row Tag and, after confirmation, removes type-specific
    ''' accessories before removing the entry; RELAMPING and greenhouse removal have none.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        Dim i As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)
        If MsgBox(My.Resources.Elimino_l_intervento_seleziona, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "TERMOLOG") = MsgBoxResult.Yes Then
            'pliaffo gli accessori vari
            Select Case Scenario.Sostituzioni(i).Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    'rimuove solo gli accessori aggiunti
                    Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(ClGlobal.folderTemp, Scenario.Sostituzioni(i), ClGlobal.edificio)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Sostituzione.RemoveAccessori_InstallazioneSolareTermicoFotovoltaico_2013(ClGlobal.folderTemp, Scenario.Sostituzioni(i), ClGlobal.edificio)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Sostituzione.RemoveAccessori_InstallazioneValvole(Scenario.Sostituzioni(i).fileValvoleRegolazione)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Sostituzione.RemoveAccessori_VentilazioneMeccanica(ClGlobal.folderTemp, Scenario.Sostituzioni(i).GUID)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Sostituzione.RemoveAccessori_Scheduling(ClGlobal.folderTemp, Scenario.GUID, Scenario.Sostituzioni(i).GUID)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    Sostituzione.RemoveAccessori_SostituzioneUTA(Scenario.Sostituzioni(i), ClGlobal.edificio)
                Case Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                    'nulla
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    'nulla
            End Select

            Scenario.Sostituzioni.Remove(Scenario.Sostituzioni(i))

            ' Row position and entry index are treated as equal: deleting index 2 of five entries
            ' turns tags 3 and 4 into 2 and 3, matching the shifted list; the selected row is
            ' decremented too but is removed on the next line.
            For j = i To ListView1.Items.Count - 1
                ListView1.Items(j).Tag = CInt(ListView1.Items(j).Tag) - 1
            Next

            ListView1.SelectedItems(0).Remove()
            ' Reset so that the next selection does not write back into the removed slot.
            pIndiceSel = -1

            pModificato = True

            AggiungiElemento = False

            ' The detail panel is collapsed because no row remains selected.
            SplitContainerMain.Panel2Collapsed = True

            SistemaLColonne()
        End If

    End Sub

    ''' <summary>
    ''' Generators cannot be duplicated; any other entry is cloned, appended at the end with the
    ''' "Copia di " prefix and shown, without being selected.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click

        On Error Resume Next

        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        'Ricerca A PIR dall'item selezionato sulla listview
        Dim i As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)
        If Scenario.Sostituzioni(i).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
            MsgBox(My.Resources.Non_è_possibile_duplicare_una_, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Scenario.Sostituzioni.Add(Scenario.Sostituzioni(i).Clone())
            Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Descrizione = "Copia di " & Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Descrizione
            Mostra()
            pModificato = True

            AggiungiElemento = False
        End If

    End Sub

    ''' <summary>
    ''' The buttons are disabled first and re-enabled only after the detail panel has loaded, so an
    ''' early exit leaves them off; it exits while the tag is "A", when nothing is selected, or when
    ''' the details toggle is unchecked.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

        On Error Resume Next

        btnElimina.Enabled = False
        btnDuplica.Enabled = False
        btnDetails.Enabled = False

        'Ricerca A PIR dall'item selezionato sulla lisqtview
        If ListView1.Tag = "A" Or ListView1.SelectedItems.Count = 0 Then Exit Sub

        'se non è checked il bottone allora esco
        If Not btnDetails.Checked Then Exit Sub

        Dim i As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)

        ' Before leaving an edited entry it is saved; on failure the previous row is reselected
        ' under the "A" tag so the user stays on it. On success the saved object replaces the
        ' entry, and its row text and cost are refreshed with the "€ " prefix and two decimals.
        If pIndiceSel <> -1 AndAlso CtrConfrontaIntervento1.Modificato AndAlso Not pEsci Then
            If Not CtrConfrontaIntervento1.Salva Then
                ListView1.Tag = "A"
                ListView1.Items(pIndiceSel).Selected = True
                ListView1.Tag = ""
                Exit Sub
            Else
                If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
                    Scenario.Sostituzioni(pIndiceSel) = CtrConfrontaIntervento1.Sostituzione
                    ListView1.Items(pIndiceSel).Text = Scenario.Sostituzioni(pIndiceSel).TestoSostituzione
                    ListView1.Items(pIndiceSel).SubItems(1).Text = "€ " & Scenario.Sostituzioni(pIndiceSel).CostoIntervento.CostoUnitario.ToString("N2")
                End If
            End If
        End If

        SplitContainerMain.Panel2Collapsed = False

        ' The panel edits a clone, so changes reach Scenario only through the write-back on
        ' switching rows or on OK.
        CtrConfrontaIntervento1.Sostituzione = Scenario.Sostituzioni(i).Clone()
        CtrConfrontaIntervento1.GUIDScenario = Scenario.GUID
        CtrConfrontaIntervento1.Aggiorna()
        CtrConfrontaIntervento1.cmbTipoIntervento.Enabled = False
        CtrConfrontaIntervento1.Visible = True

        pIndiceSel = i

        ' Lets pending window messages, such as the layout of the newly shown panel, run before
        ' the column widths are computed.
        Application.DoEvents()

        SistemaLColonne()

        ' Any selection leaves add mode; the add handlers set it again after selecting the new
        ' row.
        AggiungiElemento = False

        btnElimina.Enabled = True
        btnDuplica.Enabled = True
        btnDetails.Enabled = True

    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerMain.SplitterMoved

        On Error Resume Next

        SistemaLColonne()

    End Sub
    ''' <summary>
    ''' Handles both the structure and the window menu items, creating an E_STRUTTURA entry with
    ''' CambiaArea set; TipoStruttura is copied from the item in the detail panel when that item is
    ''' also a structure.
    ''' </summary>
    Private Sub SostituzioneDiStrutturaToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SostituzioneDiStrutturaToolStripMenuItem.Click, SostituzioneDiFinestraToolStripMenuItem.Click

        On Error Resume Next

        Dim s As New Sostituzione
        s.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        s.CambiaArea = True
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then If CtrConfrontaIntervento1.Sostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then s.TipoStruttura = CtrConfrontaIntervento1.Sostituzione.TipoStruttura

        ' Appending, redisplaying and selecting the last row makes the selection handler load the
        ' new entry into the detail panel.
        Scenario.Sostituzioni.Add(s)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        ' Set after the selection because the selection handler resets add mode to False.
        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Window films are created already bound to the Serramento structure type.
    ''' </summary>
    Private Sub PellicoleSolariToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PellicoleSolariToolStripMenuItem.Click

        On Error Resume Next

        Dim s As New Sostituzione
        s.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
        s.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.Serramento

        Scenario.Sostituzioni.Add(s)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Movable shading is created already bound to the Serramento structure type.
    ''' </summary>
    Private Sub SchermatureMobiliToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SchermatureMobiliToolStripMenuItem.Click

        On Error Resume Next

        Dim s As New Sostituzione
        s.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
        s.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.Serramento

        Scenario.Sostituzioni.Add(s)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub

    ''' <summary>
    ''' Shutters are created already bound to the Serramento structure type.
    ''' </summary>
    Private Sub ChiusureOscurantiToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ChiusureOscurantiToolStripMenuItem.Click

        On Error Resume Next

        Dim s As New Sostituzione
        s.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
        s.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.Serramento

        Scenario.Sostituzioni.Add(s)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True

        AggiungiElemento = True

    End Sub
    ''' <summary>
    ''' Shared click handler for menu items: the Tag of the clicked ToolStripItem is passed to
    ''' Selezionato_Sostituzione_Generazione_2014.
    ''' </summary>
    Private Sub Cliccata_CT_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next
        Selezionato_Sostituzione_Generazione_2014(CType(sender, ToolStripItem).Tag)
    End Sub
End Class
