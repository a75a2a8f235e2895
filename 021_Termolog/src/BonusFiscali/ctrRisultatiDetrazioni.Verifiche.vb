' Displays the results of the tax-deduction checks in a user control, with one tile per check and
' one results grid per check. ListaVerifiche maps each check kind to its ctrVerificaDetrazione
' tile and is the shared state that almost every member reads. New_Load fills it from
' TaskVerifiche, enables the tiles the scenario requires and rebuilds the tile panel when
' something changed. After that, selection flows from a tile or from
' SelectVerifica/SelectPrimaVerifica to MostraRisultati, and grid clicks are turned into the
' MostraAnalisi and MostraDettagli events for the host. Nearly every routine uses On Error Resume
' Next, so failures are skipped silently instead of reaching the caller.
Namespace BonusFiscali
Partial Public Class ctrRisultatiDetrazioni
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' WithEvents is what lets the Handles clauses of the click handlers below attach to each
    ''' wrapper's LinkLabelClicked and ButtonDettagliClicked events.
    ''' </summary>
    Private WithEvents Grid_Verifica_AreaSerramenti As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Comma1a As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_GenCalore As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_SI As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Emilia As clGriglia_Verifiche
    Private WithEvents Grid_Verifica_Piemonte As clGriglia_Verifiche

    ''' <summary>
    ''' Looks up the clGriglia_Verifiche wrapper for a check kind; a kind with no case here yields
    ''' Nothing, so callers must test the result before using it.
    ''' </summary>
    Public ReadOnly Property Grid_Verifica(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As clGriglia_Verifiche
        Get
            Select Case verifica
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità
                    Return Grid_Verifica_Congruità
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                    Return Grid_Verifica_strutture
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup
                    Return Grid_Verifica_Condensa_Sup
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int
                    Return Grid_Verifica_Condensa_Int
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa
                    Return Grid_Verifica_Muffa
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT
                    Return Grid_Verifica_HprimoT
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh
                    Return Grid_Verifica_ggl_sh
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni
                    Return Grid_Verifica_Detrazioni
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil
                    Return Grid_Verifica_Ucredil
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore
                    Return Grid_Verifica_Generatore
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto
                    Return Grid_Verifica_Progetto
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti
                    Return Grid_Verifica_AreaSerramenti
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a
                    Return Grid_Verifica_Comma1a
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp
                    Return Grid_Verifica_SI
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna
                    Return Grid_Verifica_Emilia
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte
                    Return Grid_Verifica_Piemonte
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Works in parallel with Grid_Verifica but returns the underlying Syncfusion GridControl; a
    ''' new check kind needs a case in both properties to be reachable.
    ''' </summary>
    Public ReadOnly Property GridControl_Verifica(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Select Case verifica
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità
                    Return Grid_Congruità
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                    Return Grid_strutture
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup
                    Return Grid_Condensa_Sup
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int
                    Return Grid_Condensa_Int
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa
                    Return Grid_Muffa
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT
                    Return Grid_HprimoT
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh
                    Return Grid_ggl_sh
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni
                    Return Grid_Detrazioni
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil
                    Return Grid_Ucredil
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore
                    Return Grid_Generatore
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto
                    Return Grid_Progetto
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti
                    Return Grid_AreaSerramenti
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a
                    Return Grid_Comma1a
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp
                    Return Grid_SI
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna
                    Return Grid_Emilia
                Case clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte
                    Return Grid_Piemonte
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Counts the tiles in the NonVerificato state, disabled tiles included, and gives 0 before
    ''' ListaVerifiche is loaded.
    ''' </summary>
    Public ReadOnly Property ContaNonVerificati() As Integer
        Get
            If ListaVerifiche Is Nothing Then Return 0
            Dim nv As Integer
            For Each v As ctrVerificaDetrazione In ListaVerifiche.Values
                If v.Verifica = clBonusFiscali.STATO_VERIFICA.NonVerificato Then nv += 1
            Next
            Return nv
        End Get
    End Property


    ''' <summary>
    ''' Returns the kind of the first selected tile in dictionary order, or Nothing when none is
    ''' selected or the list is not loaded yet; the selection routines below keep at most one tile
    ''' selected.
    ''' </summary>
    Public ReadOnly Property VerificaSelezionata As clBonusFiscali.VERIFICHE_DETRAZIONE?
        Get

            If ListaVerifiche Is Nothing Then Return Nothing
            For Each v As ctrVerificaDetrazione In ListaVerifiche.Values
                If v.Selected Then Return v.VerificaDetrazione
            Next

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Mirrors VerificaSelezionata but returns the state of the selected tile rather than its kind.
    ''' </summary>
    Public ReadOnly Property StatoVerificaSelezionata As clBonusFiscali.STATO_VERIFICA?
        Get
            If ListaVerifiche Is Nothing Then Return Nothing
            For Each v As ctrVerificaDetrazione In ListaVerifiche.Values
                If v.Selected Then Return v.Verifica
            Next

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Any state whose numeric value is zero counts as not calculated, as does a kind that has no
    ''' tile in ListaVerifiche.
    ''' </summary>
    <System.ComponentModel.Category("Aspetto")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Description("Ritorna se una verifica è stato calcolata.")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Private ReadOnly Property VerificaCalcolata(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE) As Boolean
        Get
            If ListaVerifiche Is Nothing Then Return False
            For Each v As ctrVerificaDetrazione In ListaVerifiche.Values
                If v.VerificaDetrazione = verifica Then Return If(v.Verifica = 0, False, True)
            Next

            Return False
        End Get
    End Property


    ''' <summary>
    ''' Reacts to a tile becoming selected by clearing every other tile, showing that check's
    ''' results and then notifying the host; the order matters because listeners of
    ''' CambiataSelezione read VerificaSelezionata.
    ''' </summary>
    Private Sub Verifica_SelectedChanged(sender As Object, verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        For Each v1 As ctrVerificaDetrazione In ListaVerifiche.Values
            If v1.VerificaDetrazione <> verifica Then v1.Selected = False
        Next


        MostraRisultati(verifica)

        RaiseEvent CambiataSelezione()

    End Sub


    ''' <summary>
    ''' Forwards a tile's analysis request to the host unchanged.
    ''' </summary>
    Private Sub Verifica_Analisi(sender As Object, verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

        On Error Resume Next

        RaiseEvent MostraAnalisi(verifica)

    End Sub


    ''' <summary>
    ''' Shared by the toolbar button and the detail buttons of four grids, so each source opens the
    ''' details of whatever tile is selected, not of the grid that was clicked.
    ''' </summary>
    Private Sub butDettagli_Click(sender As Object, e As System.EventArgs) Handles butDettagli.Click,
            Grid_Verifica_strutture.ButtonDettagliClicked,
            Grid_Verifica_HprimoT.ButtonDettagliClicked,
            Grid_Verifica_Detrazioni.ButtonDettagliClicked,
            Grid_Verifica_Progetto.ButtonDettagliClicked
        On Error Resume Next

        If Not VerificaSelezionata.HasValue Then Exit Sub

        RaiseEvent MostraDettagli(VerificaSelezionata)

    End Sub


    ''' <summary>
    ''' Every wrapper's link funnels here; only the "ANALISI" link does anything, any other text is
    ''' ignored, and without a selected tile nothing is raised.
    ''' </summary>
    Private Sub Grid_LinkLabelClicked(ByVal link As String) Handles _
            Grid_Verifica_Generatore.LinkLabelClicked,
            Grid_Verifica_Congruità.LinkLabelClicked,
            Grid_Verifica_strutture.LinkLabelClicked,
            Grid_Verifica_Condensa_Sup.LinkLabelClicked,
            Grid_Verifica_Condensa_Int.LinkLabelClicked,
            Grid_Verifica_Muffa.LinkLabelClicked,
            Grid_Verifica_HprimoT.LinkLabelClicked,
            Grid_Verifica_ggl_sh.LinkLabelClicked,
            Grid_Verifica_Detrazioni.LinkLabelClicked,
            Grid_Verifica_Ucredil.LinkLabelClicked,
            Grid_Verifica_Progetto.LinkLabelClicked,
            Grid_Verifica_AreaSerramenti.LinkLabelClicked,
            Grid_Verifica_Comma1a.LinkLabelClicked,
            Grid_Verifica_GenCalore.LinkLabelClicked,
            Grid_Verifica_SI.LinkLabelClicked,
            Grid_Verifica_Emilia.LinkLabelClicked,
            Grid_Verifica_Piemonte.LinkLabelClicked

        On Error Resume Next

        If Not VerificaSelezionata.HasValue Then Exit Sub

        Select Case link
            Case "ANALISI"
                RaiseEvent MostraAnalisi(VerificaSelezionata)
        End Select

    End Sub

    ''' <summary>
    ''' Any error from Esporta is discarded by On Error Resume Next, so the user sees no message.
    ''' </summary>
    Private Sub butEsporta_Click(sender As Object, e As System.EventArgs) Handles butEsporta.Click
        On Error Resume Next

        Esporta()

    End Sub

    Private Sub butStampa_Click(sender As Object, e As System.EventArgs) Handles butStampa.Click
        On Error Resume Next

        Stampa()

    End Sub

    ''' <summary>
    ''' Resets each of the sixteen check kinds to ND with an empty text, then re-enables every tile,
    ''' so tiles disabled by an earlier New_Load come back until the next load.
    ''' </summary>
    Public Sub Svuota()

        On Error Resume Next

        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, clBonusFiscali.STATO_VERIFICA.ND, "")

        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, clBonusFiscali.STATO_VERIFICA.ND, "")
        Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, clBonusFiscali.STATO_VERIFICA.ND, "")

        If ListaVerifiche IsNot Nothing Then
            For Each v As ctrVerificaDetrazione In ListaVerifiche.Values
                v.Enabled = True
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the tiles lazily: the first call waits on TaskVerifiche.Result, which blocks the
    ''' calling thread until the task finishes; if the task failed, ListaVerifiche stays Nothing and
    ''' the routine leaves at the next check.
    ''' </summary>
    Public Sub New_Load(ScenarioCollettivo As Archivi.Certificazione.Scenario, progetto As Archivi.clProgetto)

        On Error Resume Next

        If ListaVerifiche Is Nothing Then
            ListaVerifiche = TaskVerifiche.Result
        End If
        If ListaVerifiche Is Nothing Then Exit Sub


        ' Set when at least one tile changes its enabled state; for example, a tile that was
        ' enabled but is no longer required by this scenario turns the flag on and forces the
        ' panel to be rebuilt.
        Dim Disabilitati As Boolean =False
        For Each Verifica As clBonusFiscali.VERIFICHE_DETRAZIONE In ListaVerifiche.Keys

            Dim abilitata = clBonusFiscali.Verifica_Richiesta(Verifica, ScenarioCollettivo, progetto)
            Disabilitati = Disabilitati OrElse (abilitata <> ListaVerifiche(Verifica).Enabled)
            ListaVerifiche(Verifica).Enabled = abilitata

        Next

        ' If the Decree changed, we need to reload visible verification
        If DecretoCorrente <> progetto.DecretoUltimoCalcolo Then Disabilitati = True

        ' Stores the decree so the next load compares against it; the panel is rebuilt on the
        ' first load (empty panel) or when the flag is set, and is otherwise left as it is to
        ' avoid flicker.
        DecretoCorrente = progetto.DecretoUltimoCalcolo
        If NumVerifiche() = 0 OrElse Disabilitati Then
            MostraPiastrelle()
        End If

        ' Evaluated after any rebuild, so the empty-results panel matches the final tile count.
        PanelNoRisultati.Visible = NumVerifiche = 0

    End Sub

    ''' <summary>
    ''' Counts the panel items directly, so the result reflects what MostraPiastrelle last built
    ''' rather than the size of ListaVerifiche.
    ''' </summary>
    Public Function NumVerifiche() As Integer

        On Error Resume Next

        Return PanelVerifiche.Items.Count

    End Function

    ''' <summary>
    ''' Redraws the results of the selected check, for example after a recalculation, without
    ''' changing the selection.
    ''' </summary>
    Public Sub RefreshVerifica()

        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        If VerificaSelezionata.HasValue Then
            MostraRisultati(VerificaSelezionata)
        End If

        PanelNoRisultati.Visible = NumVerifiche = 0

    End Sub

    ''' <summary>
    ''' Clears every selection and then selects the panel item at index 1, only when there are at
    ''' least two items; the item at index 0 is never chosen here, and the cast fails silently if
    ''' that item is not a tile.
    ''' </summary>
    Public Sub SelectPrimaVerifica()

        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        For Each v1 In ListaVerifiche.Values
            v1.Selected = False
        Next

        If NumVerifiche > 1 Then CType(CType(PanelVerifiche.Items(1), DevComponents.DotNetBar.ControlContainerItem).Control, ctrVerificaDetrazione).Selected = True

    End Sub


    ''' <summary>
    ''' Leaves exactly the matching tile selected; if no tile has that kind, every tile ends up
    ''' deselected.
    ''' </summary>
    Public Sub SelectVerifica(ByVal verifica As clBonusFiscali.VERIFICHE_DETRAZIONE)

        On Error Resume Next

        If ListaVerifiche Is Nothing Then Exit Sub

        For Each v1 In ListaVerifiche.Values
            v1.Selected = False

            If v1.VerificaDetrazione = verifica Then
                v1.Selected = True
            End If
        Next

    End Sub

End Class
End Namespace
