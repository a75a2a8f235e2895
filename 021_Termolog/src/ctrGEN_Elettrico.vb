' Edits one electric energy generator record (name, generator type, construction year, fuel,
' efficiency, nominal powers) inside a collapsible panel, alongside two child controls for
' documents and intervention data. New_Load takes a clGeneratore_EnergiaElettrica, reads project,
' building and temp folder from ClGlobal, and fills the fields; RegistraGeneratore validates them
' and writes them back to the same instance. A DataChangeListener watches the data panel, and it
' is suspended while code fills the fields so that only user edits count as changes. Two buttons
' open circuit dialogs that may replace the generator instance.
Imports Termolog.Archivi
Imports RensaTra.Controlli
Imports System.Windows.Forms
Imports RensaTra.HelperUserControl.HelperTextBox
Imports Termolog.Strumenti
Imports DevComponents.DotNetBar
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.clCollezioneCombustibili

Public Class ctrGEN_Elettrico
    ''' <summary>
    ''' Tracks edits inside ExpandablePanelDati; stays Nothing in design mode, which Modificato
    ''' treats as unmodified.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener
    Private pProgettoCorrente As clProgetto
    Private pEdificio As Edificio
    Private FolderTemp As String = ""
    ''' <summary>
    ''' The fuel set last loaded into cmbTipoCombustibile, so a repeated request for the same set
    ''' skips the reload; NESSUNO means nothing is loaded yet.
    ''' </summary>
    Private pCombustibiliCaricati As E_QUALI_COMBUSTIBILI = E_QUALI_COMBUSTIBILI.NESSUNO
    Public istanzaGeneratore As clGeneratore_EnergiaElettrica
    ''' <summary>
    ''' Set for changes the listener cannot see, such as a generator returned by a circuit dialog.
    ''' </summary>
    Private pModificato As Boolean

    Public Sub New()
        InitializeComponent()

        If Not DesignMode Then
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(Me.ExpandablePanelDati)

            ' Suspended before any field is initialised so that these programmatic value changes
            ' are not recorded as user edits.
            dataListener.SospendiListener()

            Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelDati, True, False, True)
            Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelCircuiti, True, False, True)
            Me.btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Image = My.Resources.Resources.accumulo_16
            Me.btnCircuitoGeneratoreUTA.Image = My.Resources.Resources.uta_16
            Me.tipCombustibile.SetMsgTip(Programma.File_Tooltip, "000081_Generatori_Combustibili", Programma.Folder_ImmaginiHelp)
            InitNumericTextbox(Me.txtCENED2_AnnoCostruzione, 3000, 0, 0)
            InitNumericTextbox(Me.txtPn.TextBox, 100000, 2, 0)
            InitNumericTextbox(Me.txtEtaGn, 1, 3, 0)
            InitNumericTextbox(Me.txtWgnPo, 1000000, Formattazione.DecimaliW, 0)
            InitNumericTextbox(Me.txtWauxPn, 1000000, Formattazione.DecimaliW, 0)

            dataListener.AttivaListener()
        End If
    End Sub

    Public ReadOnly Property Modificato As Boolean
        Get
            If dataListener Is Nothing Then
                Return False
            End If
            ' True when any of four sources reports a change: the listener, the local flag, or
            ' either child control.
            Return If(dataListener.IsDataChanged OrElse pModificato = True OrElse CtrGEN_DatiAggiuntiviDocumenti1.Modificato OrElse Me.CtrGEN_DatiIntervento1.Modificato, True, False)
        End Get
    End Property

    Public Sub New_Load(ByVal _istanzaGeneratore As clGeneratore_EnergiaElettrica)
        On Error Resume Next

        ' The listener stays suspended until every field holds the loaded values;
        ' FlipModificato(False) is called only after AttivaListener, because it does nothing while
        ' the listener is suspended.
        Me.dataListener.SospendiListener()

        Me.pEdificio = ClGlobal.edificio
        Me.FolderTemp = ClGlobal.folderTemp
        Me.pProgettoCorrente = ClGlobal.prog

        Me.istanzaGeneratore = _istanzaGeneratore

        Me.ExpandablePanelDati.TitleText = Me.istanzaGeneratore.Appartenenza_Categoria_Produzione(Me.pEdificio, Me.pProgettoCorrente)

        ' Item order matters: index 0 is the generic Joule-effect generator, and index 1 appears
        ' only for service W, so other services offer a single choice with the type panel
        ' disabled.
        Me.cmbTipoGeneratore.Items.Clear()
        Me.cmbTipoGeneratore.Items.Add("Generatore elettrico generico (effetto Joule)")

        If Me.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
            Me.cmbTipoGeneratore.Items.Add("Bollitore elettrico ad accumulo")
            Me.PanelTipoGeneratore.Enabled = True
        Else
            Me.PanelTipoGeneratore.Enabled = False
        End If

        ' Clearing the items leaves no selection, so setting index 0 raises SelectedIndexChanged,
        ' which loads the electric fuels before VisualizzaGeneratore assigns the fuel text.
        Me.cmbTipoGeneratore.SelectedIndex = 0

        Me.VisualizzaGeneratore()

        PanelW.Visible = Not pProgettoCorrente.IsLombardia

        'TERMOLOG-556: la UTA è un circuito utile solo se il generatore serve anche gli ambienti serviti UTA
        PanelUTA.Visible = pEdificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).boolUTA

        SistemaPannelli()

        Me.ExpandablePanelDati.Focus()
        Me.AutoScrollPosition = New Point(0, 0)

        dataListener.AttivaListener()
        Me.FlipModificato(False)
        SettaFocus()
    End Sub

    ''' <summary>
    ''' Checks the name, useful power and efficiency in that order; the first failure shows a
    ''' message, moves focus to that field and leaves the function returning False, so at most one
    ''' message appears per attempt.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        Dim bEsito As Boolean = False
        Dim ris As String = ""

        If Me.txtNomeGen.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_,
                   MsgBoxStyle.Information,
                   "TERMOLOG")
            txtNomeGen.Focus()
            Exit Function
        End If

        If CDbl(txtPn.TextBox.Value) <= 0 Then
            MsgBox(My.Resources.Il_valore_della_potenza_utile_,
                   MsgBoxStyle.Information,
                   "TERMOLOG")
            txtPn.Focus()
            Exit Function
        End If

        If CDbl(Me.txtEtaGn.Value) <= 0 Then
            MsgBox(My.Resources.Il_valore_del_rendimento_del_s,
            MsgBoxStyle.Information,
            "TERMOLOG")
            Me.txtEtaGn.Focus()
            Exit Function
        End If

        bEsito = True
        Return bEsito
    End Function

    Public Function RegistraXML(ByVal GUID_XML As String) As Boolean
        On Error Resume Next

        istanzaGeneratore.SalvaXML(GUID_XML)

        Return Err.Number = 0
    End Function

    Public Function RegistraGeneratore() As Boolean
        On Error Resume Next

        Dim bEsito As Boolean = False

        ' The child controls save first, then the local fields are validated; if any step refuses,
        ' nothing from this control is written to the generator.
        If Not Me.CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore() Then
            Return bEsito
        End If

        If Not Me.CtrGEN_DatiIntervento1.RegistraGeneratore() Then
            Return bEsito
        End If

        If controlliCampi() = False Then Return bEsito

        Me.istanzaGeneratore.NomeGeneratore = Me.txtNomeGen.Text

        istanzaGeneratore.cmbTipoGeneratore = cmbTipoGeneratore.SelectedIndex
        istanzaGeneratore.AnnoCostruzione = txtCENED2_AnnoCostruzione.Value
        ' The selected combo item carries the fuel name as Text and the lower calorific value in
        ' InfoAggiuntiva, so both are copied from the same item.
        istanzaGeneratore.Combustibile = (DirectCast(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva)).Text
        istanzaGeneratore.PotCalInf_Combustibile = (DirectCast(cmbTipoCombustibile.SelectedItem, clElementoComboInfoAggiuntiva)).InfoAggiuntiva
        istanzaGeneratore.EtaGn = txtEtaGn.Value
        istanzaGeneratore.WgnPo = txtWgnPo.Value
        istanzaGeneratore.WauxPn = txtWauxPn.Value
        istanzaGeneratore.PUtileNominale = txtPn.TextBox.Value

        Me.FlipModificato(False)
        bEsito = True
        Return bEsito
    End Function

    ''' <summary>
    ''' If the stored type index is 1, the SelectedIndexChanged handler sets efficiency to 0.75, but
    ''' the stored EtaGn assigned a few lines later overwrites it.
    ''' </summary>
    Private Sub VisualizzaGeneratore()
        On Error Resume Next
        CtrGEN_DatiAggiuntiviDocumenti1.init(Me.istanzaGeneratore, Nothing)
        CtrGEN_DatiIntervento1.init(Me.istanzaGeneratore, Nothing)
        Me.txtNomeGen.Text = Me.istanzaGeneratore.NomeGeneratore
        Me.cmbTipoGeneratore.SelectedIndex = istanzaGeneratore.cmbTipoGeneratore
        Me.txtCENED2_AnnoCostruzione.Value = istanzaGeneratore.AnnoCostruzione
        Me.cmbTipoCombustibile.Text = istanzaGeneratore.Combustibile
        Me.txtEtaGn.Value = istanzaGeneratore.EtaGn
        Me.txtWgnPo.Value = istanzaGeneratore.WgnPo
        Me.txtWauxPn.Value = istanzaGeneratore.WauxPn
        txtPn.TextBox.Value = istanzaGeneratore.PUtileNominale
    End Sub

    Private Sub CaricaCombustibiliNellaCombo(qualiCombustibili As E_QUALI_COMBUSTIBILI)
        On Error Resume Next

        ' Example: the first call with ENERGIA_ELETTRICA finds NESSUNO cached and loads the combo;
        ' later calls with ENERGIA_ELETTRICA return here without reloading.
        If qualiCombustibili = pCombustibiliCaricati Then
            Exit Sub
        End If

        clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, qualiCombustibili)

        pCombustibiliCaricati = qualiCombustibili
    End Sub

    Public Sub FlipModificato(ByVal Valore As Boolean)
        ' While the listener is suspended the flag is not changed, so calls made during loading
        ' have no effect.
        If dataListener.IsSospeso Then
            Exit Sub
        End If

        Me.pModificato = Valore
        If Valore = False Then dataListener.ResetListener()
    End Sub

    Public Sub SettaFocus()
        Me.txtNomeGen.Focus()
    End Sub

    Private Sub SistemaPannelli()
        On Error Resume Next

        Me.SuspendLayout()

        If Me.ExpandablePanelDati.Expanded = True Then
            ' The expanded height ends just below PanelFiller: with TitleHeight 26 and
            ' PanelFiller.Top 300 the panel becomes 336 pixels tall. A collapsed panel keeps its
            ' own size.
            Me.ExpandablePanelDati.Height = Me.ExpandablePanelDati.TitleHeight + Me.PanelFiller.Top + 10
        End If

        Me.ResumeLayout()
    End Sub

    Private Sub cmbTipoGeneratore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbTipoGeneratore.SelectedIndex
            ' Choosing the type presets efficiency: 1 for the Joule generator with the storage
            ' panel shown, 0.75 for the storage boiler with it hidden.
            Case 0
                Me.txtEtaGn.Value = 1
                Me.PanelAccumulo.Visible = True
            Case 1
                Me.txtEtaGn.Value = 0.75
                Me.PanelAccumulo.Visible = False
        End Select

        Me.CaricaCombustibiliNellaCombo(E_QUALI_COMBUSTIBILI.ENERGIA_ELETTRICA)

        SistemaPannelli()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
        On Error Resume Next

        ' Only on OK does the dialog's returned generator replace istanzaGeneratore, and it is
        ' marked modified because the listener does not watch this object.
        Using frm As New frmCircuitoGenerazioneAccumulo(Me.pEdificio, Me.pProgettoCorrente, FolderTemp, Me.istanzaGeneratore)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                istanzaGeneratore = frm.gen_XML
                Me.FlipModificato(True)
            End If
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCircuitoGeneratoreUTA.Click
        On Error Resume Next

        Using frm As New frmCircuitoGenerazioneUTA(Me.pEdificio, Me.pProgettoCorrente, FolderTemp, Me.istanzaGeneratore)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Same as the storage circuit: the generator returned on OK replaces the current
                ' instance.
                istanzaGeneratore = frm.generatore
                Me.FlipModificato(True)
            End If
        End Using
    End Sub

    Private Sub pctComb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctComb.Click
        On Error Resume Next

        ' The fuel dialog opens with the current fuel text; afterwards the combo is reloaded only
        ' if the cached set differs, and the control is marked modified whatever the dialog
        ' result.
        Using frm As New frm_Combustibili(cmbTipoCombustibile.Text, Me.pProgettoCorrente)
            frm.ShowDialog()
            Me.CaricaCombustibiliNellaCombo(E_QUALI_COMBUSTIBILI.ENERGIA_ELETTRICA)
            Me.FlipModificato(True)
        End Using
    End Sub

    ''' <summary>
    ''' Keeps the panel height in step with expanding and collapsing.
    ''' </summary>
    Private Sub ExpandablePanel1_ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs) Handles ExpandablePanelDati.ExpandedChanged
        SistemaPannelli()
    End Sub

    Private Sub Label135_Click(sender As Object, e As EventArgs) Handles Label135.Click

    End Sub

    Private Sub Label136_Click(sender As Object, e As EventArgs) Handles Label136.Click

    End Sub
End Class
