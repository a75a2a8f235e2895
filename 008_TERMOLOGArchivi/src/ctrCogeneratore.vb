' Edits one cogeneration unit in a Windows Forms user control. Init stores the building, project,
' temp folder and the unit object, then fills the combo lists from the storage tanks of the plant
' system. It then sets up the efficiency-curve grid and copies the unit's values into the controls
' through Mostra. Choosing engine type, operating mode and curve type enables or locks dependent
' controls, and with normalized curves the thermal power is recomputed from the electric power and
' the two efficiencies. Registra validates the inputs and writes them back onto the same unit
' object, while most input handlers set pModificato and the key handlers turn both '.' and ','
' into the program's decimal separator.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Edificio
Public Class ctrCogeneratore

    ''' <summary>
    ''' The unit being edited: Mostra reads from it, Registra and cmbAccumulo_SelectedIndexChanged
    ''' write into it, and the two circuit dialogs may replace it with the object they return.
    ''' </summary>
    Public istanzaSingoloCogeneratore As clSingoloCogeneratore
    Private Edificio As Edificio.Edificio
    ''' <summary>
    ''' Nothing when no project is open; then cmbAccumulo offers only 'Assente' and the air-handling
    ''' circuit link is hidden.
    ''' </summary>
    Private progettoCorrente As clProgetto 'Edificio.Progetto
    ''' <summary>
    ''' Temporary folder handed on to both circuit dialogs.
    ''' </summary>
    Private folderTemp As String = ""
    ''' <summary>
    ''' Local modified flag, set by the input handlers and cleared only by a successful Registra or
    ''' by the Modificato setter.
    ''' </summary>
    Private pModificato As Boolean

    Public Property Modificato() As Boolean
        Get
            ' Reports a change when either the local flag or the additional-documents sub-control
            ' is modified; the setter touches only the local flag, so after assigning False the
            ' getter still returns True while the sub-control reports a change.
            If pModificato Then
                Return pModificato
            Else
                Return Me.CtrGEN_DatiAggiuntiviDocumenti1.Modificato
            End If

        End Get
        Set(ByVal value As Boolean)
            pModificato = value
        End Set
    End Property

    ''' <summary>
    ''' When True the unit count box stays locked whatever the operating mode.
    ''' </summary>
    Private _noUnità As Boolean = False
    Public Property noUnità() As Boolean
        Get
            Return _noUnità
        End Get
        Set(ByVal value As Boolean)
            _noUnità = value
            ' Applied at once so the enable state follows the new value without waiting for an
            ' operating-mode change.
            AbilitaDisabilita_Unita()
        End Set
    End Property
    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        strumenti.RibbonControl.initExpandable(Me.CtrGEN_DatiAggiuntiviDocumenti1.ExpandablePanel_DatiAggiuntiviDocumenti, True, True, True)

    End Sub

    ''' <summary>
    ''' Hides the additional-documents sub-control and the general data panel, leaving only the
    ''' technical fields.
    ''' </summary>
    Public Sub Semplifica()
        Me.CtrGEN_DatiAggiuntiviDocumenti1.Visible = False
        Me.PanelDAtiGenerali.Visible = False

    End Sub


    ''' <summary>
    '''  misure riguardanti le modifiche alle curve prestazionali dei cogeneratori e la richiesta che arriva ad abilitare 
    '''  anche riferimenti ad accumuli non di proprietà dell'utente 
    '''  ( varianti: Ticket #617   /  VAR 163  )
    ''' </summary>
    Private Sub CaricaCombo()
        ' Errors are skipped and the next statement runs, so a failed lookup leaves the lists
        ' partly filled instead of stopping Init.
        On Error Resume Next

        ' The order of the items fixes the index mapping used by Mostra and Registra: engine types
        ' 0 Combustione interna, 1 Turbina a gas, 2 Stirling; operating modes 0 On/Off, 1
        ' Modulante; txtUnita offers 1 to 3 and is read by its text.
        Me.txtUnita.Items.Clear()
        Me.txtUnita.Items.Add("1")
        Me.txtUnita.Items.Add("2")
        Me.txtUnita.Items.Add("3")
        Me.cmbTipoMotore.Items.Clear()
        Me.cmbTipoMotore.Items.Add("Combustione interna")
        Me.cmbTipoMotore.Items.Add("Turbina a gas")
        Me.cmbTipoMotore.Items.Add("Stirling")
        Me.cmbFunzionamento.Items.Clear()
        Me.cmbFunzionamento.Items.Add("On/Off")
        Me.cmbFunzionamento.Items.Add("Modulante")

        'carica combo ACCUMULO PER COGENERATORI O IN SOSTITUZIONE
        Me.cmbAccumulo.Items.Clear()
        ' 'Assente' is always index 0; the two storage options are added only when the plant
        ' system serving this unit has storage tanks.
        Me.cmbAccumulo.Items.Add("Assente")
        If Not progettoCorrente Is Nothing Then
            Dim collezioneAccumuli As New cl_CollezioneAccumulo
            ' The heating and hot-water plant-system GUIDs come from the heat plant that owns the
            ' unit.
            Dim GUID_H As String = Me.Edificio.CentraliTermiche.Find(Me.istanzaSingoloCogeneratore.GUID_appartenenza).GUID_SI_H
            Dim GUID_W As String = Me.Edificio.CentraliTermiche.Find(Me.istanzaSingoloCogeneratore.GUID_appartenenza).GUID_SI_W
            Select Case Me.istanzaSingoloCogeneratore.Servizio
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    If Me.Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, GUID_H) Then
                        collezioneAccumuli = Me.Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, GUID_H, "STATODIFATTO")
                    End If
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    If Me.Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.W, GUID_W) Then
                        collezioneAccumuli = Me.Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, GUID_W, "STATODIFATTO")
                    End If
                ' For combined heating and hot water the two tank lists are merged, adding a
                ' hot-water tank only when the list does not already contain it, so a tank found
                ' in both lists is counted once.
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                    Dim collezioneaccumuliW As cl_CollezioneAccumulo = Nothing
                    If Me.Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.H, GUID_H) Then
                        collezioneAccumuli = Me.Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, GUID_H, "STATODIFATTO")
                    End If
                    If Me.Edificio.Get_SistemaImpiantistico_HaAccumuli(clDati.E_SINGOLO_SERVIZIO.W, GUID_W) Then
                        collezioneaccumuliW = Me.Edificio.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, GUID_W, "STATODIFATTO")
                    End If
                    If collezioneaccumuliW IsNot Nothing Then
                        For Each pAccumulo As cl_Accumulo In collezioneaccumuliW
                            If collezioneAccumuli.Contains(pAccumulo) = False Then
                                collezioneAccumuli.Add(pAccumulo)
                            End If
                        Next
                    End If
                    collezioneaccumuliW = Nothing
            End Select
            ' Example: a heating-only unit whose system has two tanks gives Count 2, so the combo
            ' reads Assente, Esterno, Interno; with no tanks it keeps only Assente.
            If collezioneAccumuli.Count > 0 Then
                'carica combo dell'accumulo
                Me.cmbAccumulo.Items.Add("Esterno")
                Me.cmbAccumulo.Items.Add("Interno")
            End If
            collezioneAccumuli = Nothing
        End If
        ' The handler is detached while index 0 is set because cmbAccumulo_SelectedIndexChanged
        ' would otherwise clear the unit's storage flag and GUID and mark the form modified during
        ' loading.
        RemoveHandler Me.cmbAccumulo.SelectedIndexChanged, AddressOf cmbAccumulo_SelectedIndexChanged
        Me.cmbAccumulo.SelectedIndex = 0
        AddHandler Me.cmbAccumulo.SelectedIndexChanged, AddressOf cmbAccumulo_SelectedIndexChanged

        'carica combo curve prestazionali
        Me.cmbCurvePrestazionali.Items.Clear()
        ' Index 0 is normalized curves and index 1 variable-load curves, matching Mostra, Registra
        ' and cmbCurvePrestazionali_SelectedIndexChanged.
        Me.cmbCurvePrestazionali.Items.Add("Normalizzate")
        Me.cmbCurvePrestazionali.Items.Add("A carico variabile")

    End Sub
    ''' <summary>
    ''' Must run before Mostra or Registra, since both rely on the stored unit and on the combo
    ''' lists filled here.
    ''' </summary>
    Public Sub Init(ByVal _Edificio As Edificio.Edificio, ByVal _FolderTemp As String, ByVal _progettoCorrente As clProgetto, ByVal _istanzaSingoloCogeneratore As clSingoloCogeneratore)
        On Error Resume Next
        ' Fields are stored first because CaricaCombo and initForm read them.
        Me.Edificio = _Edificio
        Me.istanzaSingoloCogeneratore = _istanzaSingoloCogeneratore
        Me.progettoCorrente = _progettoCorrente
        folderTemp = _FolderTemp

        ' Lists are loaded before initForm so that Mostra, called at its end, can select indices
        ' in them.
        CaricaCombo()

        Me.initForm()

    End Sub
    Private Sub initForm()
        On Error Resume Next

        Call initGrid(Me.GridControl1)
        ' The fuel list is limited to cogeneration fuels.
        clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COGENERAZIONE)
        ' The air-handling circuit link is shown only with an open project and is enabled
        ' according to the owning heat plant's boolUTA.
        If progettoCorrente Is Nothing Then
            LinkLabelCircuitoGeneratoreUTA.Visible = False
        Else
            LinkLabelCircuitoGeneratoreUTA.Visible = True
            Me.LinkLabelCircuitoGeneratoreUTA.Enabled = Me.Edificio.CentraliTermiche.Find(Me.istanzaSingoloCogeneratore.GUID_appartenenza).boolUTA
        End If
        Call Mostra()

    End Sub

    ''' <summary>
    ''' Copies the unit's values into the controls and recomputes the thermal power. Assigning texts
    ''' and indices fires the change handlers, so dependent controls get enabled or locked and
    ''' pModificato is set whenever a value actually changes.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        Me.CtrGEN_DatiAggiuntiviDocumenti1.init(Me.istanzaSingoloCogeneratore)

        Me.txtNomeGeneratore.Text = Me.istanzaSingoloCogeneratore.NomeGeneratore

        Me.cmbTipoCombustibile.Text = Me.istanzaSingoloCogeneratore.Combustibile

        ' Enum values map to indices in the order CaricaCombo added them; when only 'Assente' was
        ' loaded, indices 1 and 2 do not exist, the assignment raises, the error is skipped and
        ' index 0 stays selected.
        Select Case Me.istanzaSingoloCogeneratore.TipoAccumulo
            Case clSingoloCogeneratore.E_TipoAccumulo.Assente
                Me.cmbAccumulo.SelectedIndex = 0
            Case clSingoloCogeneratore.E_TipoAccumulo.Esterno
                Me.cmbAccumulo.SelectedIndex = 1
            Case clSingoloCogeneratore.E_TipoAccumulo.Interno
                Me.cmbAccumulo.SelectedIndex = 2
        End Select

        Select Case Me.istanzaSingoloCogeneratore.TipoMotore
            Case clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
                Me.cmbTipoMotore.SelectedIndex = 0
            Case clSingoloCogeneratore.E_TipoMotore.TurbinaGas
                Me.cmbTipoMotore.SelectedIndex = 1
            Case clSingoloCogeneratore.E_TipoMotore.Stirling
                Me.cmbTipoMotore.SelectedIndex = 2
            Case clSingoloCogeneratore.E_TipoMotore.Altro
                Me.cmbTipoMotore.SelectedIndex = 3
        End Select
        ' Setting the engine type and the mode fires handlers that may force the curve index; the
        ' curve type stored on the unit is applied afterwards and sets the final index.
        Select Case Me.istanzaSingoloCogeneratore.ModoFunzionamento
            Case clSingoloCogeneratore.E_ModoFunzionamento.OnOff
                Me.cmbFunzionamento.SelectedIndex = 0
            Case clSingoloCogeneratore.E_ModoFunzionamento.Modulante
                Me.cmbFunzionamento.SelectedIndex = 1
        End Select

        Select Case Me.istanzaSingoloCogeneratore.TipoCurvePrestazionali

            Case clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate
                Me.cmbCurvePrestazionali.SelectedIndex = 0
            Case clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile
                Me.cmbCurvePrestazionali.SelectedIndex = 1
        End Select

        With Me.istanzaSingoloCogeneratore
            ' Display precision: efficiencies with three decimals, powers and minimum load factor
            ' with two, auxiliary power and temperatures with one.
            Me.txtEtaEl.Text = .eta_el.ToString("0.000")
            Me.txtUnita.Text = .NumeroUnità.ToString("0")
            Me.txtPotEle.Text = .Fi_el_nom.ToString("0.00")
            Me.txtPotTerm.Text = .Fi_CG_ter_out_nom.ToString("0.00")

            Me.txtFC.Text = .FC_min.ToString("0.00")
            Me.txtPAux.Text = .Fi_aux.ToString("0.0")
            'ETA TERMIICO: LASCIO IN INSERITO QUESTO VALORE in quanto so che posso abilitarlo EVENTUALMENTE
            Me.txtEtaTermico.Text = .eta_ter.ToString("0.000")

            For I As Integer = 0 To 9

                Me.GridControl1(1, I + 1).Text = .CurvaL(I).ToString("0.00")
                Me.GridControl1(2, I + 1).Text = .CurvaH(I).ToString("0.00")
                Me.GridControl1(3, I + 1).Text = .CurvaElL(I).ToString("0.00")
                Me.GridControl1(4, I + 1).Text = .CurvaEl(I).ToString("0.00")

            Next I
            Me.txtTL.Text = .TL.ToString("0.0")
            Me.txtTH.Text = .TH.ToString("0.0")

        End With
        ' Once all inputs are in place, the shown thermal power is brought in line with the
        ' computed value whenever normalized curves lock that field.
        CalcolaPotenzaTermica()
    End Sub
    ''' <summary>
    ''' Checks the inputs in a fixed order; the first failure shows a message, focuses the control
    ''' and leaves through Exit Function, which returns False because the function value defaults to
    ''' False.
    ''' </summary>
    Private Function ControlliCampi() As Boolean
        Dim resC As Boolean = False
        Dim bufferStr As String = ""
        'FC ACCESO PER COGENERATORE 
        'FC in  VARIANTE VAR 023
        'Elimino tutta la parte che impone che il Fc sia e inizi con 0.1 in quanto il programma lo convalida WT nella relazione allegato 
        'accetterò pure il ft a 0
        'Per metterlo a 0.1 si potrà agire direttamente sul file XML

        If Me.txtNomeGeneratore.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_0, MsgBoxStyle.Information, "TERMOLOG")
            Me.txtNomeGeneratore.Focus()
            Exit Function
        End If
        'controlli
        If Not IsNumeric(Me.txtPAux.Text) OrElse CDbl(Me.txtPAux.Text) < 0 Then
            MsgBox(My.Resources.La_potenza_degli_ausiliari_non, MsgBoxStyle.Information, "TERMOLOG")
            Me.txtPAux.Focus()
            Exit Function
        End If

        ' Efficiencies are checked only while editable, that is with normalized curves, and each
        ' must lie in (0, 1]: 0.35 passes while 0 or 1.2 fail.
        If Me.txtEtaEl.Enabled Then
            If Me.txtEtaEl.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor8, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaEl.Focus()
                Exit Function
            End If
            If Not IsNumeric(Me.txtEtaEl.Text) OrElse CDbl(Me.txtEtaEl.Text) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_elett, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaEl.Focus()
                Exit Function
            End If
            If CDbl(Me.txtEtaEl.Text) > 1 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_elett0, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaEl.Focus()
                Exit Function
            End If
            If Me.txtEtaTermico.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor9, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaTermico.Focus()
                Exit Function
            End If
            If Not IsNumeric(Me.txtEtaTermico.Text) OrElse CDbl(Me.txtEtaTermico.Text) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_termi, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaTermico.Focus()
                Exit Function
            End If
            If CDbl(Me.txtEtaTermico.Text) > 1 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_termi0, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtEtaTermico.Focus()
                Exit Function
            End If
        End If

        ' Electric power is always required and must be strictly positive.
        If Me.txtPotEle.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_valor10, MsgBoxStyle.Information, "TERMOLOG")
            Me.txtPotEle.Focus()
            Exit Function
        End If
        If Not IsNumeric(Me.txtPotEle.Text) OrElse CDbl(Me.txtPotEle.Text) <= 0 Then
            MsgBox(My.Resources.Il_valore_della_potenza_elettr, MsgBoxStyle.Information, "TERMOLOG")
            Me.txtPotEle.Focus()
            Exit Function
        End If

        ' Temperatures are checked only with variable-load curves (PanelModulante shown), and must be positive.
        If Me.cmbCurvePrestazionali.SelectedIndex = 1 Then
            If Not IsNumeric(Me.txtTL.Text) OrElse CDbl(Me.txtTL.Text) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_temperatura_di, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtTL.Focus()
                Exit Function
            End If
            If Not IsNumeric(Me.txtTH.Text) OrElse CDbl(Me.txtTH.Text) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_temperatura_di0, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtTH.Focus()
                Exit Function
            End If
        End If
        resC = True
        Return resC

    End Function
    ''' <summary>
    ''' Saves the form onto the unit: first the documents sub-control, then validation, then the
    ''' copy; a False result from either check stops before any unit field is written here.
    ''' </summary>
    Public Function Registra() As Boolean
        ' With errors skipped, text that CDbl cannot convert leaves that property at its previous
        ' value while the method still returns True.
        On Error Resume Next
        Dim resC As Boolean = False

        'registrazione
        If Me.CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore = False Then Return False
        If ControlliCampi() = False Then Exit Function

        Me.istanzaSingoloCogeneratore.NomeGeneratore = Me.txtNomeGeneratore.Text
        Me.istanzaSingoloCogeneratore.Combustibile = Me.cmbTipoCombustibile.Text


        ' Indices map back to the enums in CaricaCombo's order; both storage kinds also set
        ' boolHoAccumulo_2013.
        Select Case Me.cmbAccumulo.SelectedIndex
            Case 0
                Me.istanzaSingoloCogeneratore.TipoAccumulo = clSingoloCogeneratore.E_TipoAccumulo.Assente
                Me.istanzaSingoloCogeneratore.boolHoAccumulo_2013 = False
            Case 1
                Me.istanzaSingoloCogeneratore.TipoAccumulo = clSingoloCogeneratore.E_TipoAccumulo.Esterno
                Me.istanzaSingoloCogeneratore.boolHoAccumulo_2013 = True
            Case 2
                Me.istanzaSingoloCogeneratore.TipoAccumulo = clSingoloCogeneratore.E_TipoAccumulo.Interno
                Me.istanzaSingoloCogeneratore.boolHoAccumulo_2013 = True
        End Select

        Select Case Me.cmbTipoMotore.SelectedIndex
            Case 0
                Me.istanzaSingoloCogeneratore.TipoMotore = clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
            Case 1
                Me.istanzaSingoloCogeneratore.TipoMotore = clSingoloCogeneratore.E_TipoMotore.TurbinaGas
            Case 2
                Me.istanzaSingoloCogeneratore.TipoMotore = clSingoloCogeneratore.E_TipoMotore.Stirling
            Case 3
                Me.istanzaSingoloCogeneratore.TipoMotore = clSingoloCogeneratore.E_TipoMotore.Altro
        End Select
        Select Case Me.cmbFunzionamento.SelectedIndex
            Case 0
                Me.istanzaSingoloCogeneratore.ModoFunzionamento = clSingoloCogeneratore.E_ModoFunzionamento.OnOff
            Case 1
                Me.istanzaSingoloCogeneratore.ModoFunzionamento = clSingoloCogeneratore.E_ModoFunzionamento.Modulante
        End Select
        Select Case Me.cmbCurvePrestazionali.SelectedIndex
            Case 0
                Me.istanzaSingoloCogeneratore.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Normalizzate
            Case 1
                Me.istanzaSingoloCogeneratore.TipoCurvePrestazionali = clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile
        End Select

        With Me.istanzaSingoloCogeneratore
            .eta_el = CDbl(Me.txtEtaEl.Text)
            .NumeroUnità = CInt(Me.txtUnita.Text)
            .Fi_el_nom = CDbl(Me.txtPotEle.Text)
            .Fi_CG_ter_out_nom = CDbl(Me.txtPotTerm.Text)

            .FC_min = CDbl(Me.txtFC.Text)
            .Fi_aux = CDbl(Me.txtPAux.Text)
            'LasCIO alla chiusura quello che esiste nella casella sempre e comunque
            .eta_ter = CDbl(Me.txtEtaTermico.Text)
            ' The four arrays are recreated with ten zeroed elements, so a grid cell that fails
            ' conversion leaves 0 in its slot.
            ReDim .CurvaEl(9)
            ReDim .CurvaElL(9)
            ReDim .CurvaH(9)
            ReDim .CurvaL(9)
            For I As Integer = 0 To 9
                .CurvaL(I) = CDbl(Me.GridControl1(1, I + 1).Text)
                .CurvaH(I) = CDbl(Me.GridControl1(2, I + 1).Text)
                .CurvaElL(I) = CDbl(Me.GridControl1(3, I + 1).Text)
                .CurvaEl(I) = CDbl(Me.GridControl1(4, I + 1).Text)
            Next I
            .TL = CDbl(Me.txtTL.Text)
            .TH = CDbl(Me.txtTH.Text)

        End With
        resC = True
        pModificato = False
        Return resC

    End Function

    ''' <summary>
    ''' Builds a grid of four curve rows by ten load-factor columns, with row headers naming the
    ''' curves and column headers from 10% to 100%.
    ''' </summary>
    Private Sub initGrid(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Call strumenti.Griglia.PulisciGriglia(dove)
        Call strumenti.Griglia.initGriglia(dove, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        dove.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        dove.ActivateCurrentCellBehavior = GridCellActivateAction.ClickOnCell
        dove.NumberedColHeaders = False
        dove.NumberedRowHeaders = False

        dove.ColCount = 10
        dove.RowCount = 4
        dove(0, 0).Text = "Fattore carico"
        dove(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        dove(1, 0).Text = "η termico BT"
        dove(2, 0).Text = "η termico AT"
        dove(3, 0).Text = "η elettrico BT"
        dove(4, 0).Text = "η elettrico AT"
        Dim I As Integer = 1
        For FC As Integer = 10 To 100 Step 10
            dove(0, I).Text = FC.ToString("0") & "%"
            I += 1
        Next FC
        dove.RowStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        dove.RowStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        dove.RowStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        dove.RowStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        dove.ColWidths(0) = 100
        dove.DefaultColWidth = 50
        ' Width fits the header column, ten data columns, the vertical scrollbar and two border
        ' pixels: 100 + 10 × 50 + 2 = 602 plus the scrollbar width.
        dove.Width = dove.DefaultColWidth * 10 + dove.ColWidths(0) + System.Windows.Forms.SystemInformation.VerticalScrollBarWidth + 2

    End Sub
    ''' <summary>
    ''' Acts only while txtPotTerm is locked, that is with normalized curves: thermal power =
    ''' electric power × thermal efficiency / electric efficiency, so 50 × 0.55 / 0.33 gives 83.33.
    ''' </summary>
    Private Sub CalcolaPotenzaTermica()
        On Error Resume Next
        Dim pot As Double
        Dim eta As Double
        If Me.txtPotTerm.Enabled = False Then
            If IsNumeric(Me.txtEtaEl.Text) Then eta = CDbl(Me.txtEtaEl.Text)
            ' A zero or non-numeric electric efficiency leaves pot at 0 and shows '0.00'; a
            ' non-numeric power or thermal efficiency makes the product raise, the error is
            ' skipped and '0.00' is shown as well.
            If eta <> 0 Then
                pot = CDbl(Me.txtPotEle.Text) * CDbl(Me.txtEtaTermico.Text) / eta
            End If
            Me.txtPotTerm.Text = pot.ToString("0.00")
        End If
    End Sub
    ''' <summary>
    ''' The unit count is editable only in On/Off mode and only while noUnità is False.
    ''' </summary>
    Private Sub AbilitaDisabilita_Unita()
        If _noUnità = False Then
            Me.txtUnita.Enabled = (Me.cmbFunzionamento.SelectedIndex = 0)
            Me.Label7.Enabled = (Me.cmbFunzionamento.SelectedIndex = 0)
        Else
            Me.txtUnita.Enabled = False
            Me.Label7.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Keeps engine type, operating mode and curve type consistent; setting cmbFunzionamento here
    ''' fires its handler, which calls back into this method, and the nested call sets the same
    ''' indices, so no further event follows.
    ''' </summary>
    Private Sub AbilitaDisabilita_Funzionamento_CurvePrestazionali()
        On Error Resume Next

        ' Stirling engines are forced to modulating operation with variable-load curves, and both
        ' choices are locked.
        If Me.cmbTipoMotore.SelectedIndex = 2 Then
            'Stirling
            Me.lblCurvePrestazionali.Enabled = False
            Me.cmbCurvePrestazionali.Enabled = False
            Me.cmbCurvePrestazionali.SelectedIndex = 1
            Me.lblFunzionamento.Enabled = False
            Me.cmbFunzionamento.Enabled = False
            Me.cmbFunzionamento.SelectedIndex = 1

        Else

            Me.lblFunzionamento.Enabled = True
            Me.cmbFunzionamento.Enabled = True
            ' On/Off operation allows only normalized curves, while modulating operation lets the
            ' user pick either curve type.
            If Me.cmbFunzionamento.SelectedIndex = 0 Then
                'On/off
                CalcolaPotenzaTermica()
                Me.lblCurvePrestazionali.Enabled = False
                Me.cmbCurvePrestazionali.Enabled = False
                Me.cmbCurvePrestazionali.SelectedIndex = 0
            Else
                'modulante
                Me.lblCurvePrestazionali.Enabled = True
                Me.cmbCurvePrestazionali.Enabled = True
            End If
        End If
    End Sub

#Region "Gestione Modifiche - keypress - textchange"
    Private Sub CtrGEN_DatiAggiuntiviDocumenti1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CtrGEN_DatiAggiuntiviDocumenti1.KeyPress
        ' Skipped while the description box has focus, since the sub-control has already handled
        ' that key.
        If Me.CtrGEN_DatiAggiuntiviDocumenti1.txtDescrizione.Focused Then Exit Sub  'succede che nella CTRDOC ha già gestito il cambio

        ' ASCII 46 is '.' and 44 is ','; either key is rewritten to the program's decimal
        ' separator, so with ',' as separator typing '.' enters ','.
        If Asc(e.KeyChar.ToString) = 46 Or Asc(e.KeyChar.ToString) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
        pModificato = True
    End Sub
    ''' <summary>
    ''' Shared by the numeric boxes and the control itself; any key press marks the form modified,
    ''' even one that changes no value.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFC.KeyPress, txtEtaEl.KeyPress, txtPotEle.KeyPress, _
    txtTL.KeyPress, txtTH.KeyPress, txtPAux.KeyPress, txtPotTerm.KeyPress, txtEtaTermico.KeyPress, Me.KeyPress
        On Error Resume Next
        If Asc(e.KeyChar.ToString) = 46 Or Asc(e.KeyChar.ToString) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
        pModificato = True
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver border along the grid's edges.
    ''' </summary>
    Private Sub GridControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridControl1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.GridControl1.Width - 1, Me.GridControl1.Height - 1)
    End Sub
    ''' <summary>
    ''' In a grid cell the typed character is not replaced; the key is marked handled and the
    ''' separator is appended to the cell editor's text with the caret moved to the end, so the
    ''' separator always lands after the existing text.
    ''' </summary>
    Private Sub comTable_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControl1.CurrentCellKeyPress
        pModificato = True
        If (e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(","))) Then

            If (Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec))) Then
                e.Handled = True

                ' sender is typed as Object, so CurrentCell is resolved by late binding at run
                ' time.
                Dim gTextBox As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(sender.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                gTextBox.ControlText &= Strumenti.Programma.Sep_Dec

                gTextBox.TextBox.SelectionStart = gTextBox.TextBox.TextLength
                gTextBox.TextBox.SelectionLength = 1
            End If

        End If
    End Sub
    ''' <summary>
    ''' Updates unit-count and curve-type availability for the new mode and, for On/Off, recomputes
    ''' the thermal power.
    ''' </summary>
    Private Sub cmbFunzionamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        AbilitaDisabilita_Unita()
        AbilitaDisabilita_Funzionamento_CurvePrestazionali()
        If Me.cmbFunzionamento.SelectedIndex = 0 Then
            CalcolaPotenzaTermica()
        End If
    End Sub

    Private Sub txtEtaEl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEtaEl.TextChanged
        pModificato = True
        CalcolaPotenzaTermica()

    End Sub

    Private Sub txtEtaTermico_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEtaTermico.TextChanged
        pModificato = True
        CalcolaPotenzaTermica()
    End Sub

    Private Sub txtPotEle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPotEle.TextChanged
        pModificato = True
        CalcolaPotenzaTermica()
    End Sub
    ''' <summary>
    ''' Normalized curves (0): efficiencies are entered and thermal power is derived. Variable-load
    ''' curves (1): efficiencies are locked and skipped by ControlliCampi, while minimum load factor
    ''' and thermal power are entered and the temperature panel is shown.
    ''' </summary>
    Private Sub cmbCurvePrestazionali_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurvePrestazionali.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        Select Case Me.cmbCurvePrestazionali.SelectedIndex
            Case 0
                Me.lblFC.Enabled = False
                Me.txtFC.Enabled = False
                Me.txtEtaEl.Enabled = True
                Me.txtEtaTermico.Enabled = True
                Me.lblEtaL.Enabled = True
                Me.lblEtaTermico.Enabled = True
                Me.PanelModulante.Visible = False
                Me.txtPotTerm.Enabled = False
            Case 1
                Me.lblFC.Enabled = True
                Me.txtFC.Enabled = True
                Me.txtEtaEl.Enabled = False
                Me.txtEtaTermico.Enabled = False
                Me.lblEtaL.Enabled = False
                Me.lblEtaTermico.Enabled = False
                Me.PanelModulante.Visible = True
                Me.txtPotTerm.Enabled = True
        End Select
        ' Called after the enable states are set, so it recomputes only when the normalized case
        ' has just locked txtPotTerm.
        CalcolaPotenzaTermica()
    End Sub

    Private Sub cmbTipoMotore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoMotore.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        AbilitaDisabilita_Funzionamento_CurvePrestazionali()
    End Sub

    Private Sub cmbTipoCombustibile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoCombustibile.SelectedIndexChanged
        pModificato = True
    End Sub

    ''' <summary>
    ''' Writes onto the unit at once rather than in Registra: 'Assente' clears the storage flag and
    ''' GUID, and the circuit link is enabled only for external or internal storage.
    ''' </summary>
    Private Sub cmbAccumulo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAccumulo.SelectedIndexChanged
        On Error Resume Next
        pModificato = True
        Me.LinkLabelCircuitoGeneratoreAccumulo.Visible = True
        Select Case Me.cmbAccumulo.SelectedIndex 'superato il 17dic2013 REGISTRO PARAMETRO ACCUMULO presente 2013
            Case 0
                Me.LinkLabelCircuitoGeneratoreAccumulo.Enabled = False
                Me.istanzaSingoloCogeneratore.boolHoAccumulo_2013 = False
                Me.istanzaSingoloCogeneratore.GUID_ACCUMULO_2013 = ""
            Case 1, 2
                Me.LinkLabelCircuitoGeneratoreAccumulo.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' txtUnita is a list control filled with 1 to 3; a new selection marks the form modified.
    ''' </summary>
    Private Sub txtUnita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnita.SelectedIndexChanged
        pModificato = True

    End Sub

    ''' <summary>
    ''' Shows the program's fuel information message.
    ''' </summary>
    Private Sub PictureBoxCombustibili_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxCombustibili.Click
        Call Strumenti.Programma.MessaggioInfoCOMBUSTIBILI()
    End Sub

    ''' <summary>
    ''' pModificato is set before the dialog opens, so cancelling still leaves the form marked
    ''' modified.
    ''' </summary>
    Private Sub LinkLabelCircuitoGeneratoreAccumulo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCircuitoGeneratoreAccumulo.LinkClicked
        On Error Resume Next
        'potresti tenere un registra senza comando e confermarne l'esito
        'soltanto con l'ok al disegnatore potresti gestire la questione delle modifiche 

        pModificato = True

        ' The dialog gets the unit with its storage box checked; on OK the field points to the
        ' object it returns, and since the controls are not reloaded, a later Registra writes the
        ' current control values onto that object.
        Using frmCircuito As New frmCircuitoGenerazioneAccumulo(Me.Edificio, Me.progettoCorrente, folderTemp, Me.istanzaSingoloCogeneratore)
            frmCircuito.chkAccumuloPresente.Checked = True
            'FRMCIRCUITOCOGENERAZIONE TREVALE FRMCIRCUITOGENERAZIONEACCUMULO
            If frmCircuito.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.istanzaSingoloCogeneratore = frmCircuito.gen_XML
            End If
        End Using

    End Sub
    Private Sub LinkLabelCircuitoGeneratoreUTA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCircuitoGeneratoreUTA.LinkClicked
        On Error Resume Next
        'potresti tenere un registra senza comando e confermarne l'esito
        'soltanto con l'ok al disegnatore potresti gestire la questione delle modifiche 

        pModificato = True

        ' Same pattern for the air-handling circuit, taking the returned generatore on OK.
        Using frmCircuito As New frmCircuitoGenerazioneUTA(Me.Edificio, Me.progettoCorrente, folderTemp, Me.istanzaSingoloCogeneratore)
            If frmCircuito.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.istanzaSingoloCogeneratore = frmCircuito.generatore
            End If
        End Using

    End Sub

    ''' <summary>
    ''' These remaining boxes only mark the form modified; derived values are recomputed by the
    ''' handlers above.
    ''' </summary>
    Private Sub txtNomeGeneratore_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNomeGeneratore.TextChanged
        pModificato = True
    End Sub

    Private Sub txtFC_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFC.TextChanged
        pModificato = True
    End Sub

    Private Sub txtPAux_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPAux.TextChanged
        pModificato = True
    End Sub

    Private Sub txtPotTerm_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPotTerm.TextChanged
        pModificato = True
    End Sub

    Private Sub txtTL_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTL.TextChanged
        pModificato = True
    End Sub

    Private Sub txtTH_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTH.TextChanged
        pModificato = True
    End Sub

    Private Sub Label22_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click, Label22.Click

    End Sub
#End Region

End Class
