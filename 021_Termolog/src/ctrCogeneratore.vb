' Provides an editor control for a single cogeneration unit. Init stores the building, temporary
' folder, project and unit, then fills the combos, sets up the grid and copies the unit's values
' into the controls through Mostra. Registra checks the embedded sub-controls and the fields, then
' writes the controls back into the same unit object. Combo change handlers enable or disable
' panels so that engine type, operating mode and curve type stay consistent. Edit handlers set the
' shared pModificato flag, and the Modificato property reports it.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

''' <summary>
''' Init must run before Mostra or Registra, because CaricaCombo and initForm read Edificio and
''' istanzaSingoloCogeneratore without checking them.
''' </summary>
Public Class ctrCogeneratore
  Private Edificio As Archivi.Edificio.Edificio
  ''' <summary>
  ''' This field is public and may be replaced by the circuit dialogs. Registra writes into whatever
  ''' object it points to at that moment.
  ''' </summary>
  Public istanzaSingoloCogeneratore As Archivi.clSingoloCogeneratore
  Private progettoCorrente As Archivi.clProgetto
  Private folderTemp As String = ""

  ''' <summary>
  ''' Declared but not read or written by any code in this class.
  ''' </summary>
  Private pEsci As Boolean

  ''' <summary>
  ''' This is the local dirty flag. Most event handlers set it, and only a successful Registra
  ''' clears it.
  ''' </summary>
  Private pModificato As Boolean
  Private _noUnità As Boolean = False

  Public Property Modificato() As Boolean
    Get
      ' When the local flag is False, the result comes from the two embedded sub-controls, so a
      ' change made only inside them still counts. When the local flag is True, it wins.
      If (Not pModificato) Then Modificato = (CtrGEN_DatiAggiuntiviDocumenti1.Modificato OrElse CtrGEN_DatiIntervento1.Modificato) Else Modificato = pModificato
    End Get
    Set(ByVal Value As Boolean)
      pModificato = Value
    End Set
  End Property
  ''' <summary>
  ''' When True, the unit-count field is locked whatever the operating mode is.
  ''' </summary>
  Public Property noUnità As Boolean
    Get
      Return _noUnità
    End Get
    Set(ByVal value As Boolean)
      _noUnità = value
      ' Re-applies the enabling right away, so setting the property after Init takes effect
      ' without waiting for a combo change.
      AbilitaDisabilita_Unita()
    End Set
  End Property
  ''' <summary>
  ''' Fills every fixed combo. The item order matters, because Mostra and Registra map enum values
  ''' to and from these indices by position.
  ''' </summary>
  Private Sub CaricaCombo()
    ' Because of Resume Next, a failing statement here is skipped and filling continues with the
    ' next one.
    On Error Resume Next
    txtUnita.Items.Clear()
    txtUnita.Items.Add("1")
    txtUnita.Items.Add("2")
    txtUnita.Items.Add("3")

    cmbTipoMotore.Items.Clear()
    cmbTipoMotore.Items.Add("Combustione interna")
    cmbTipoMotore.Items.Add("Turbina a gas")
    cmbTipoMotore.Items.Add("Stirling")

    cmbFunzionamento.Items.Clear()
    cmbFunzionamento.Items.Add("On/Off")
    cmbFunzionamento.Items.Add("Modulante")

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Carico il Tipo di Accumulo abbinato al singolo cogeneratore
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Dim AccumuliAssociatiCogeneratore As New Archivi.cl_CollezioneAccumulo
    ' Looks up the thermal plant that owns this unit and reads its heating and hot-water system
    ' GUIDs. These decide which storage tanks can be paired with the unit.
    Dim GUIDCentrale_SH As String = Edificio.CentraliTermiche.Find(istanzaSingoloCogeneratore.GUID_appartenenza).GUID_SI_H
    Dim GUIDCentrale_SW As String = Edificio.CentraliTermiche.Find(istanzaSingoloCogeneratore.GUID_appartenenza).GUID_SI_W
    Select Case istanzaSingoloCogeneratore.Servizio
      ' For HCW service no storage is collected, so the combo below only offers "Assente".
      Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
      Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        If (Edificio.Get_SistemaImpiantistico_HaAccumuli(Archivi.clDati.E_SINGOLO_SERVIZIO.H, GUIDCentrale_SH)) Then
          AccumuliAssociatiCogeneratore = Edificio.Get_Accumuli_di_SistemaImpiantistico(Archivi.clDati.E_SINGOLO_SERVIZIO.H, GUIDCentrale_SH, "STATODIFATTO")
        End If
      Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
        If (Edificio.Get_SistemaImpiantistico_HaAccumuli(Archivi.clDati.E_SINGOLO_SERVIZIO.W, GUIDCentrale_SW)) Then
          AccumuliAssociatiCogeneratore = Edificio.Get_Accumuli_di_SistemaImpiantistico(Archivi.clDati.E_SINGOLO_SERVIZIO.W, GUIDCentrale_SW, "STATODIFATTO")
        End If
      Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
        ' Heating tanks are collected first. Hot-water tanks are then merged in, and Contains
        ' stops a tank shared by both systems from being listed twice.
        Dim AccumuliAssociatiCogeneratore_SW As Archivi.cl_CollezioneAccumulo = Nothing
        If (Edificio.Get_SistemaImpiantistico_HaAccumuli(Archivi.clDati.E_SINGOLO_SERVIZIO.H, GUIDCentrale_SH)) Then
          AccumuliAssociatiCogeneratore = Edificio.Get_Accumuli_di_SistemaImpiantistico(Archivi.clDati.E_SINGOLO_SERVIZIO.H, GUIDCentrale_SH, "STATODIFATTO")
        End If
        If (Edificio.Get_SistemaImpiantistico_HaAccumuli(Archivi.clDati.E_SINGOLO_SERVIZIO.W, GUIDCentrale_SW)) Then
          AccumuliAssociatiCogeneratore_SW = Edificio.Get_Accumuli_di_SistemaImpiantistico(Archivi.clDati.E_SINGOLO_SERVIZIO.W, GUIDCentrale_SW, "STATODIFATTO")
        End If
        For Each AC As Archivi.cl_Accumulo In AccumuliAssociatiCogeneratore_SW
          If Not AccumuliAssociatiCogeneratore.Contains(AC) Then AccumuliAssociatiCogeneratore.Add(AC)
        Next
        AccumuliAssociatiCogeneratore_SW = Nothing
    End Select

    cmbAccumulo.Items.Clear()
    cmbAccumulo.Items.Add("Assente")
    ' "Esterno" and "Interno" are offered only when at least one tank exists. Indices 0, 1 and 2
    ' match ASSENTE, ESTERNO and INTERNO in Mostra and Registra.
    If AccumuliAssociatiCogeneratore.Count > 0 Then
      cmbAccumulo.Items.Add("Esterno")
      cmbAccumulo.Items.Add("Interno")
    End If
    ' The handler is detached during this reset. If it ran, index 0 would clear the unit's storage
    ' flag and storage GUID and mark the control as modified.
    RemoveHandler cmbAccumulo.SelectedIndexChanged, AddressOf cmbAccumulo_SelectedIndexChanged
    cmbAccumulo.SelectedIndex = 0
    AddHandler cmbAccumulo.SelectedIndexChanged, AddressOf cmbAccumulo_SelectedIndexChanged
    AccumuliAssociatiCogeneratore = Nothing
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    cmbCurvePrestazionali.Items.Clear()
    ' Index 0 and index 1 must equal the integer values of NORMALIZZATE and Carico_Variabile,
    ' because Mostra and the enabling logic assign SelectedIndex from CInt of those enums.
    cmbCurvePrestazionali.Items.Add("Normalizzate")
    cmbCurvePrestazionali.Items.Add("A carico variabile")

  End Sub

  ''' <summary>
  ''' Order matters here: the fields must be assigned before CaricaCombo, which reads them, and
  ''' initForm ends by calling Mostra.
  ''' </summary>
  Public Sub Init(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _FolderTemp As String, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _istanzaSingoloCogeneratore As Archivi.clSingoloCogeneratore)
    On Error Resume Next
    Edificio = _Edificio
    istanzaSingoloCogeneratore = _istanzaSingoloCogeneratore
    progettoCorrente = _progettoCorrente
    folderTemp = _FolderTemp
    Me.CaricaCombo()
    Me.initForm()
  End Sub

  ''' <summary>
  ''' After the designer code runs, the two local panels and the documents panel of the sub-control
  ''' are set up as expandable sections.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    RibbonControl.initExpandable(ExpandablePanel1, True, False, True)
    RibbonControl.initExpandable(ExpandablePanel2, True, False, True)
    RibbonControl.initExpandable(CtrGEN_DatiAggiuntiviDocumenti1.ExpandablePanel_DatiAggiuntiviDocumenti, True, False, True)
  End Sub
  ''' <summary>
  ''' Builds the curve grid, loads the cogeneration fuels, then shows the unit's data.
  ''' </summary>
  Private Sub initForm()
    On Error Resume Next
    Me.initGrid(GridControl1)
    clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COGENERAZIONE)
    btnCircuitoGeneratoreUTA.Visible = True
    ' The air-handling circuit button is always shown. It is enabled only when the owning thermal
    ' plant has its boolUTA flag set.
    btnCircuitoGeneratoreUTA.Enabled = Edificio.CentraliTermiche.Find(istanzaSingoloCogeneratore.GUID_appartenenza).boolUTA
    Mostra()
  End Sub
  ''' <summary>
  ''' Copies the unit's stored values into the controls. Assigning combos and text boxes can fire
  ''' their change handlers, which set pModificato and re-run the enabling logic.
  ''' </summary>
  Public Sub Mostra()
    On Error Resume Next
    ' Both sub-controls receive the same unit object, so they read and write its document and
    ' intervention data directly.
    Me.CtrGEN_DatiAggiuntiviDocumenti1.init(istanzaSingoloCogeneratore, Nothing)
    Me.CtrGEN_DatiIntervento1.init(istanzaSingoloCogeneratore, Nothing)

    txtNomeGeneratore.Text = istanzaSingoloCogeneratore.NomeGeneratore
    cmbTipoCombustibile.Text = istanzaSingoloCogeneratore.Combustibile

    Select Case istanzaSingoloCogeneratore.TipoAccumulo
      Case archivi.clSingoloCogeneratore.E_TipoAccumulo.ASSENTE
        cmbAccumulo.SelectedIndex = 0
      Case archivi.clSingoloCogeneratore.E_TipoAccumulo.ESTERNO
        cmbAccumulo.SelectedIndex = 1
      Case archivi.clSingoloCogeneratore.E_TipoAccumulo.INTERNO
        cmbAccumulo.SelectedIndex = 2
    End Select

    Select Case istanzaSingoloCogeneratore.TipoMotore
      Case archivi.clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
        cmbTipoMotore.SelectedIndex = 0
      Case archivi.clSingoloCogeneratore.E_TipoMotore.TurbinaGas
        cmbTipoMotore.SelectedIndex = 1
      Case archivi.clSingoloCogeneratore.E_TipoMotore.STIRLING
        cmbTipoMotore.SelectedIndex = 2
      Case archivi.clSingoloCogeneratore.E_TipoMotore.Altro
        cmbTipoMotore.SelectedIndex = 3
    End Select

    Select Case istanzaSingoloCogeneratore.ModoFunzionamento
      Case archivi.clSingoloCogeneratore.E_ModoFunzionamento.OnOff
        cmbFunzionamento.SelectedIndex = 0
      Case archivi.clSingoloCogeneratore.E_ModoFunzionamento.MODULANTE
        cmbFunzionamento.SelectedIndex = 1
    End Select
    Select Case istanzaSingoloCogeneratore.TipoCurvePrestazionali
      Case archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.NORMALIZZATE
        ' SelectedIndex comes straight from the enum value, so this relies on the combo item order
        ' set in CaricaCombo.
        cmbCurvePrestazionali.SelectedIndex = CInt(archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.NORMALIZZATE)
      Case archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile
        cmbCurvePrestazionali.SelectedIndex = CInt(archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile)
    End Select
    ' The format strings set the shown precision. Efficiencies use three decimals, so 0.3456 is
    ' shown as 0.346 and Registra later stores the rounded value.
    With istanzaSingoloCogeneratore
      txtEtaEl.Text = .eta_el.ToString("0.000")
      txtUnita.Text = .NumeroUnità.ToString("0")
      txtPotEle.Text = .Fi_el_nom.ToString("0.00")
      txtPotTerm.Text = .Fi_CG_ter_out_nom.ToString("0.00")
      txtFC.Text = .FC_min.ToString("0.00")
      txtPAux.Text = .Fi_aux.ToString("0.0")
      txtEtaTermico.Text = .eta_ter.ToString("0.000")

      ' Grid row 1 holds CurvaL, row 2 CurvaH, row 3 CurvaElL and row 4 CurvaEl. Array index i
      ' goes to column i+1, so CurvaL(4) is the 50% load cell in row 1, column 5.
      For i = 0 To 9
        GridControl1(1, i + 1).Text = .CurvaL(i).ToString("0.00")
        GridControl1(2, i + 1).Text = .CurvaH(i).ToString("0.00")
        GridControl1(3, i + 1).Text = .CurvaElL(i).ToString("0.00")
        GridControl1(4, i + 1).Text = .CurvaEl(i).ToString("0.00")
      Next
      txtTL.Text = .TL.ToString("0.0")
      txtTH.Text = .TH.ToString("0.0")
    End With
    ' When the thermal power box is disabled, this call overwrites the loaded Fi_CG_ter_out_nom
    ' with the value derived from the efficiencies.
    Call CalcolaPotenzaTermica()
    ExpandablePanel1.Focus()
    Me.AutoScrollPosition = New Point(0, 0)

  End Sub
  ''' <summary>
  ''' Stops at the first failing check, shows its message and focuses the field. It returns True
  ''' only when every check passes.
  ''' </summary>
  Private Function ControlliCampi() As Boolean
    ControlliCampi = False

    Dim MsgErrore As String = ""
    ' bisogna mettere sempre dei controlli sui campi
    If txtNomeGeneratore.Text = "" Then
      MsgBox(My.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information, "TERMOLOG")
      txtNomeGeneratore.Focus()
      Exit Function
    End If

    ' Auxiliary power may be zero, but it must not be negative or non-numeric.
    If Not IsNumeric(txtPAux.Text) OrElse CDbl(txtPAux.Text) < 0 Then
      MsgBox(My.Resources.La_potenza_degli_ausiliari_non, MsgBoxStyle.Information, "TERMOLOG")
      txtPAux.Focus()
      Exit Function
    End If
    ' Efficiencies are checked only while PanelOnOff is enabled. Each must satisfy 0 < value ≤ 1,
    ' so 0.35 passes while 0 and 1.05 are rejected.
    If PanelOnOff.Enabled Then
      If txtEtaEl.Text = "" Then
        MsgBox(My.Resources.E_necessario_inserire_il_valor, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaEl.Focus()
        Exit Function
      End If
      If Not IsNumeric(txtEtaEl.Text) OrElse CDbl(txtEtaEl.Text) <= 0 Then
        MsgBox(My.Resources.Il_valore_del_rendimento_elett, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaEl.Focus()
        Exit Function
      End If
      If CDbl(txtEtaEl.Text) > 1 Then
        MsgBox(My.Resources.Il_valore_del_rendimento_elett0, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaEl.Focus()
        Exit Function
      End If
      If txtEtaTermico.Text = "" Then
        MsgBox(My.Resources.E_necessario_inserire_il_valor0, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaTermico.Focus()
        Exit Function
      End If
      If Not IsNumeric(txtEtaTermico.Text) OrElse CDbl(txtEtaTermico.Text) <= 0 Then
        MsgBox(My.Resources.Il_valore_del_rendimento_termi, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaTermico.Focus()
        Exit Function
      End If
      If CDbl(txtEtaTermico.Text) > 1 Then
        MsgBox(My.Resources.Il_valore_del_rendimento_termi0, MsgBoxStyle.Information, "TERMOLOG")
        txtEtaTermico.Focus()
        Exit Function
      End If
    End If
    ' Electric power is always required and must be greater than zero.
    If txtPotEle.Text = "" Then
      MsgBox(My.Resources.E_necessario_inserire_il_valor1, MsgBoxStyle.Information, "TERMOLOG")
      txtPotEle.Focus()
      Exit Function
    End If
    If Not IsNumeric(txtPotEle.Text) OrElse CDbl(txtPotEle.Text) <= 0 Then
      MsgBox(My.Resources.Il_valore_della_potenza_elettr, MsgBoxStyle.Information, "TERMOLOG")
      txtPotEle.Focus()
      Exit Function
    End If
    ' Index 1 means variable-load curves, and only then are the two temperatures required to be
    ' positive.
    If cmbCurvePrestazionali.SelectedIndex = 1 Then
      If Not IsNumeric(txtTL.Text) OrElse CDbl(txtTL.Text) <= 0 Then
        MsgBox(My.Resources.Il_valore_della_temperatura_di, MsgBoxStyle.Information, "TERMOLOG")
        txtTL.Focus()
        Exit Function
      End If
      If Not IsNumeric(txtTH.Text) OrElse CDbl(txtTH.Text) <= 0 Then
        MsgBox(My.Resources.Il_valore_della_temperatura_di0, MsgBoxStyle.Information, "TERMOLOG")
        txtTH.Focus()
        Exit Function
      End If
    End If
    ControlliCampi = True
  End Function
  ''' <summary>
  ''' Returns False without touching the unit if either sub-control or ControlliCampi refuses. The
  ''' sub-controls are checked first, so their messages come before this control's messages.
  ''' </summary>
  Public Function Registra() As Boolean
    ' Fields not checked by ControlliCampi, such as txtPotTerm, txtFC and the grid cells, go
    ' through CDbl under Resume Next. A non-numeric entry skips its assignment, so the property
    ' keeps its old value or the array element stays 0.
    On Error Resume Next
    Registra = False

    If (Not Me.CtrGEN_DatiAggiuntiviDocumenti1.RegistraGeneratore()) Then Exit Function
    If (Not Me.CtrGEN_DatiIntervento1.RegistraGeneratore()) Then Exit Function

    If (Not ControlliCampi()) Then Exit Function

    istanzaSingoloCogeneratore.NomeGeneratore = txtNomeGeneratore.Text
    istanzaSingoloCogeneratore.Combustibile = cmbTipoCombustibile.Text
    Select Case cmbAccumulo.SelectedIndex
      Case 0
        istanzaSingoloCogeneratore.TipoAccumulo = archivi.clSingoloCogeneratore.E_TipoAccumulo.ASSENTE
        ' External and internal storage both set boolHoAccumulo_2013 to True. Only "Assente"
        ' clears it.
        istanzaSingoloCogeneratore.boolHoAccumulo_2013 = False
      Case 1
        istanzaSingoloCogeneratore.TipoAccumulo = archivi.clSingoloCogeneratore.E_TipoAccumulo.ESTERNO
        istanzaSingoloCogeneratore.boolHoAccumulo_2013 = True
      Case 2
        istanzaSingoloCogeneratore.TipoAccumulo = archivi.clSingoloCogeneratore.E_TipoAccumulo.INTERNO
        istanzaSingoloCogeneratore.boolHoAccumulo_2013 = True
    End Select

    Select Case cmbTipoMotore.SelectedIndex
      Case 0 : istanzaSingoloCogeneratore.TipoMotore = archivi.clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
      Case 1 : istanzaSingoloCogeneratore.TipoMotore = archivi.clSingoloCogeneratore.E_TipoMotore.TurbinaGas
      Case 2 : istanzaSingoloCogeneratore.TipoMotore = archivi.clSingoloCogeneratore.E_TipoMotore.STIRLING
      Case 3 : istanzaSingoloCogeneratore.TipoMotore = archivi.clSingoloCogeneratore.E_TipoMotore.Altro
    End Select

    Select Case cmbFunzionamento.SelectedIndex
      Case 0 : istanzaSingoloCogeneratore.ModoFunzionamento = archivi.clSingoloCogeneratore.E_ModoFunzionamento.OnOff
      Case 1 : istanzaSingoloCogeneratore.ModoFunzionamento = archivi.clSingoloCogeneratore.E_ModoFunzionamento.MODULANTE
    End Select

    Select Case cmbCurvePrestazionali.SelectedIndex
      Case 0 : istanzaSingoloCogeneratore.TipoCurvePrestazionali = archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.NORMALIZZATE
      Case 1 : istanzaSingoloCogeneratore.TipoCurvePrestazionali = archivi.clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile
    End Select

    With istanzaSingoloCogeneratore
      .eta_el = CDbl(txtEtaEl.Text)
      .NumeroUnità = CInt(txtUnita.Text)
      .Fi_el_nom = CDbl(txtPotEle.Text)
      .Fi_CG_ter_out_nom = CDbl(txtPotTerm.Text)
      .FC_min = CDbl(txtFC.Text)
      .Fi_aux = CDbl(txtPAux.Text)
      .eta_ter = CDbl(txtEtaTermico.Text)

      ' ReDim makes fresh ten-element arrays (indices 0 to 9) before the grid is read, so any
      ' curve longer or shorter than that is replaced.
      ReDim .CurvaEl(9)
      ReDim .CurvaElL(9)
      ReDim .CurvaH(9)
      ReDim .CurvaL(9)

      For i = 0 To 9
        .CurvaL(i) = CDbl(GridControl1(1, i + 1).Text)
        .CurvaH(i) = CDbl(GridControl1(2, i + 1).Text)
        .CurvaElL(i) = CDbl(GridControl1(3, i + 1).Text)
        .CurvaEl(i) = CDbl(GridControl1(4, i + 1).Text)
      Next
      .TL = CDbl(txtTL.Text)
      .TH = CDbl(txtTH.Text)
    End With
    Registra = True
    ' The dirty flag is cleared only after a complete save. Modificato can still return True if a
    ' sub-control reports changes.
    pModificato = False
  End Function
  ''' <summary>
  ''' Keys typed in the free-text description are left alone. In other fields, either key code 46 or
  ''' key code 44 is turned into the program's decimal separator, so with "," as separator, typing
  ''' "." yields ",".
  ''' </summary>
  Private Sub CtrGEN_DatiAggiuntiviDocumenti1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CtrGEN_DatiAggiuntiviDocumenti1.KeyPress
    If CtrGEN_DatiAggiuntiviDocumenti1.txtDescrizione.Focused Then Exit Sub
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then e.KeyChar = Programma.Sep_Dec()
    End If
    ' Any keystroke reaching this handler marks the control as modified, even when it does not
    ' change a value.
    pModificato = True
  End Sub
  ''' <summary>
  ''' Same separator normalisation for keys handled by the control itself, and it also marks the
  ''' control as modified.
  ''' </summary>
  Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    On Error Resume Next
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then e.KeyChar = Programma.Sep_Dec()
    End If
    pModificato = True
  End Sub
  ''' <summary>
  ''' Sets up a grid with 4 curve rows and 10 load-factor columns. Row 0 and column 0 hold the
  ''' header labels, so data cells run from (1,1) to (4,10).
  ''' </summary>
  Private Sub initGrid(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
    On Error Resume Next
    Griglia.PulisciGriglia(dove)
    Griglia.initGriglia(dove, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
    ' Enter moves to the cell on the right, so a user can type one curve row along its load
    ' factors.
    dove.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
    dove.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SelectAll
    dove.NumberedColHeaders = False
    dove.NumberedRowHeaders = False
    dove.ColCount = 10
    dove.RowCount = 4
    dove(0, 0).Text = My.Resources.Fattore_carico
    dove(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    dove(1, 0).Text = "η" & My.Resources._termico_BT
    dove(2, 0).Text = "η" & My.Resources._termico_AT
    dove(3, 0).Text = "η" & My.Resources._elettrico_BT
    dove(4, 0).Text = "η" & My.Resources._elettrico_AT

    ' j runs from 1 to 10 while i runs from 10 to 100, so column 1 is labelled "10%" and column 10
    ' is labelled "100%".
    Dim j As Integer = 1
    For i = 10 To 100 Step 10
      dove(0, j).Text = i.ToString("0") & "%"
      j = j + 1
    Next
    dove.RowStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    dove.RowStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    dove.RowStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    dove.RowStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
    dove.ColWidths(0) = 80
    dove.DefaultColWidth = 45
  End Sub
  ''' <summary>
  ''' The handler exists but does nothing.
  ''' </summary>
  Private Sub GridControl1_CurrentCellChanging(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridControl1.CurrentCellChanging
    On Error Resume Next
  End Sub
  Private Sub GridControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridControl1.Paint
    ' The width and height are reduced by one so the right and bottom edges of the silver border
    ' fall inside the grid and stay visible.
    e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridControl1.Width - 1, GridControl1.Height - 1)
  End Sub
  ''' <summary>
  ''' In grid cells, a "." or "," that differs from the separator is swallowed, and the separator is
  ''' appended to the end of the cell text. With separator ",", typing "0" then "." gives "0,".
  ''' </summary>
  Private Sub comTable_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControl1.CurrentCellKeyPress
    pModificato = True
    If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
      If Asc(e.KeyChar.ToString) <> Asc(Trim(Programma.Sep_Dec())) Then
        e.Handled = True
        Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
        renderer.ControlText = renderer.ControlText & Programma.Sep_Dec()
        renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
        renderer.TextBox.SelectionLength = 1
      End If
    End If
  End Sub
  ''' <summary>
  ''' Units can be edited only when noUnità is False and the operating mode is index 0 (On/Off). The
  ''' label follows the same state.
  ''' </summary>
  Private Sub AbilitaDisabilita_Unita()
    If Not _noUnità Then
      txtUnita.Enabled = cmbFunzionamento.SelectedIndex = 0
      Label7.Enabled = cmbFunzionamento.SelectedIndex = 0
    Else
      txtUnita.Enabled = False
      Label7.Enabled = False
    End If
  End Sub
  ''' <summary>
  ''' Keeps engine type, operating mode and curve type consistent. Each SelectedIndex set here fires
  ''' that combo's handler, and the handler updates the panels and may call this method again. The
  ''' second pass sets the same indices, so it raises no further change.
  ''' </summary>
  Private Sub AbilitaDisabilita_Funzionamento_CurvePrestazionali()
    On Error Resume Next
    ' Se è a motore Stirling disabilito Panel Funzionamento e Curve Prestatazioanli
    If cmbTipoMotore.SelectedIndex = CInt(clSingoloCogeneratore.E_TipoMotore.STIRLING) Then
      PanelCurvePrestazionali.Enabled = False
      cmbCurvePrestazionali.SelectedIndex = CInt(clSingoloCogeneratore.E_TipoCurvePrestazionali.Carico_Variabile)
      PanelFunzionamento.Enabled = False
      cmbFunzionamento.SelectedIndex = CInt(clSingoloCogeneratore.E_ModoFunzionamento.MODULANTE)
    Else
      PanelFunzionamento.Enabled = True
      ' On/Off mode forces normalised curves and locks the curve choice. Selecting index 0 there
      ' also disables the thermal power box through the curve handler.
      If cmbFunzionamento.SelectedIndex = CInt(clSingoloCogeneratore.E_ModoFunzionamento.OnOff) Then
        Call CalcolaPotenzaTermica()
        PanelCurvePrestazionali.Enabled = False
        cmbCurvePrestazionali.SelectedIndex = CInt(clSingoloCogeneratore.E_TipoCurvePrestazionali.NORMALIZZATE)
      Else
        PanelCurvePrestazionali.Enabled = True
      End If
    End If
  End Sub
  ''' <summary>
  ''' Mode changes update unit enabling and the panels. For On/Off, the thermal power is
  ''' recalculated again.
  ''' </summary>
  Private Sub cmbFunzionamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    Call AbilitaDisabilita_Unita()
    Call AbilitaDisabilita_Funzionamento_CurvePrestazionali()
    If cmbFunzionamento.SelectedIndex = 0 Then Call CalcolaPotenzaTermica()
  End Sub
  Private Sub txtEtaEl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtaEl.TextChanged
    pModificato = True
    Call CalcolaPotenzaTermica()
  End Sub
  Private Sub txtEtaTermico_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtaTermico.TextChanged
    pModificato = True
    Call CalcolaPotenzaTermica()
  End Sub
  Private Sub txtPotEle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotEle.TextChanged
    pModificato = True
    Call CalcolaPotenzaTermica()
  End Sub
  ''' <summary>
  ''' Runs only while the thermal power box is disabled, which happens with normalised curves.
  ''' Thermal power = electric power × thermal efficiency ÷ electric efficiency, so 50 × 0.55 ÷ 0.33
  ''' gives 83.33.
  ''' </summary>
  Private Sub CalcolaPotenzaTermica()
    On Error Resume Next
    Dim rendimento, etaElett As Double
    If Not txtPotTerm.Enabled Then
      ' If the electric efficiency is missing, non-numeric or zero, no division happens and the
      ' box shows 0.00. A non-numeric power or thermal efficiency makes CDbl fail, Resume Next
      ' skips the line, and the box also shows 0.00.
      If IsNumeric(txtEtaEl.Text) Then etaElett = CDbl(txtEtaEl.Text)
      If Not etaElett = 0 Then rendimento = CDbl(txtPotEle.Text) * CDbl(txtEtaTermico.Text) / etaElett
      txtPotTerm.Text = rendimento.ToString("0.00")
    End If
  End Sub
  Private Sub cmbCurvePrestazionali_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCurvePrestazionali.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    ' Index 0 (normalised) shows the efficiency panel, hides the grid and makes thermal power a
    ' computed, read-only value. Index 1 shows the minimum-load and modulating panels and the
    ' grid, and lets the user type thermal power.
    Select Case cmbCurvePrestazionali.SelectedIndex
      Case 0
        PanelFC.Visible = False
        PanelOnOff.Visible = True
        PanelModulante.Visible = False
        txtPotTerm.Enabled = False
        GridControl1.Visible = False
      Case 1
        PanelFC.Visible = True
        PanelOnOff.Visible = False
        PanelModulante.Visible = True
        txtPotTerm.Enabled = True
        GridControl1.Visible = True
    End Select
    ' The recalculation only has an effect after switching to index 0, because the box is then
    ' disabled.
    Call CalcolaPotenzaTermica()

  End Sub
  Private Sub cmbTipoMotore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoMotore.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    AbilitaDisabilita_Funzionamento_CurvePrestazionali()
  End Sub

  Private Sub cmbTipoCombustibile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoCombustibile.SelectedIndexChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' Choosing "Assente" clears the storage flag and storage GUID on the unit at once, without
  ''' waiting for Registra. The circuit button is enabled only for external or internal storage.
  ''' </summary>
  Private Sub cmbAccumulo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAccumulo.SelectedIndexChanged
    On Error Resume Next
    pModificato = True
    btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Visible = True
    Select Case cmbAccumulo.SelectedIndex
      Case 0
        btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Enabled = False
        istanzaSingoloCogeneratore.boolHoAccumulo_2013 = False
        istanzaSingoloCogeneratore.GUID_ACCUMULO_2013 = ""
      Case 1, 2
        btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Enabled = True
    End Select
  End Sub

  Private Sub txtUnita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnita.SelectedIndexChanged
    pModificato = True
  End Sub

  Private Sub PictureBoxCombustibili_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxCombustibili.Click
    Programma.MessaggioInfoCOMBUSTIBILI()
  End Sub

  ''' <summary>
  ''' The text-change handlers from here on only mark the control as modified. They do no validation
  ''' or calculation.
  ''' </summary>
  Private Sub txtNomeGeneratore_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeGeneratore.TextChanged
    pModificato = True
  End Sub
  Private Sub txtFC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFC.TextChanged
    pModificato = True
  End Sub
  Private Sub txtPAux_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPAux.TextChanged
    pModificato = True
  End Sub
  Private Sub txtPotTerm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPotTerm.TextChanged
    pModificato = True
  End Sub
  Private Sub txtTL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTL.TextChanged
    pModificato = True
  End Sub
  Private Sub txtTH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTH.TextChanged
    pModificato = True
  End Sub
  Private Sub txtAcquaUscita_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAcquaUscita.TextChanged
    pModificato = True
  End Sub
  Private Sub txtTmediaDistr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTmediaDistr.TextChanged
    pModificato = True
  End Sub

  ''' <summary>
  ''' The fuel dialog opens on the current fuel. Afterwards the combo is reloaded so fuels added or
  ''' changed in the dialog appear.
  ''' </summary>
  Private Sub pctComb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctComb.Click
    On Error Resume Next
    pModificato = True
    Dim Abiliazione As New frm_Combustibili(cmbTipoCombustibile.Text, progettoCorrente)
    Call Abiliazione.ShowDialog()
    clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COGENERAZIONE)
    Abiliazione.Dispose()
  End Sub
  Private Sub Panel5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel5.Paint
    e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel5.Width - 1, Panel5.Height - 1)
  End Sub
  Private Sub btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
    On Error Resume Next
    pModificato = True
    ' The dialog is always told that storage is present. On OK, the unit field is pointed at the
    ' object the dialog exposes as gen_XML, so later Registra calls write into that object.
    Dim ediCircuiti As New frmCircuitoGenerazioneAccumulo(Edificio, progettoCorrente, folderTemp, istanzaSingoloCogeneratore)
    ediCircuiti.AccumuloPresente = True
    If ediCircuiti.ShowDialog = DialogResult.OK Then
      istanzaSingoloCogeneratore = ediCircuiti.gen_XML
    End If
    ediCircuiti = Nothing
  End Sub
  Private Sub btnCircuitoGeneratoreUTA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCircuitoGeneratoreUTA.Click
    On Error Resume Next
    pModificato = True
    ' Same pattern for the air-handling circuit: on OK, the unit field takes the dialog's
    ' generatore object.
    Dim ediCircuitiUTA As New frmCircuitoGenerazioneUTA(Edificio, progettoCorrente, folderTemp, istanzaSingoloCogeneratore)
    If ediCircuitiUTA.ShowDialog = DialogResult.OK Then
      istanzaSingoloCogeneratore = ediCircuitiUTA.generatore
    End If
    ediCircuitiUTA = Nothing
  End Sub
End Class
