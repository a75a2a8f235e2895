''' <summary>
''' A user control that edits the relamping part of a Sostituzione record, with an indoor and an
''' outdoor section. Each section has a checkbox that enables its panel, an existing-type (SF)
''' combo, a new-type combo, and before/after efficiency fields. The constructor fills the combos;
''' the caller then assigns Sostituzione, calls New_Load to copy the record into the controls, and
''' later calls Registra to copy the controls back. Picking a lamp type writes a fixed efficiency
''' from getValore into the matching field and sets Modificato. A Tag of "A" on a new-type combo
''' suppresses that while values are being loaded.
''' </summary>
Public Class ctrIntervento_Relamping

    Public Property Modificato As Boolean
    Public Property Sostituzione As Archivi.Certificazione.Sostituzione

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub cmbRelampingInterno_TipoNew_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelampingInterno_TipoNew.SelectedIndexChanged
        On Error Resume Next
        ' New_Load sets Tag to "A" while it restores saved values, so the stored efficiency is not
        ' replaced by the table value.
        If (cmbRelampingInterno_TipoNew.Tag = "A") Then Exit Sub
        ' The new-type combo feeds the "after" field; for example, index 2 puts 84 into
        ' EfficienzaDopo.
        txtRelampingInterno_EfficienzaDopo.Value = getValore(cmbRelampingInterno_TipoNew.SelectedIndex)
        Modificato = True
    End Sub

    Private Sub cmbRelampingInterno_TipoSF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelampingInterno_TipoSF.SelectedIndexChanged
        On Error Resume Next
        If (cmbRelampingInterno_TipoSF.Tag = "A") Then Exit Sub
        ' The existing-type combo feeds the "before" field. It has no Tag guard in New_Load, so it
        ' also fires while loading.
        txtRelampingInterno_EfficienzaPrima.Value = getValore(cmbRelampingInterno_TipoSF.SelectedIndex)
        Modificato = True
    End Sub

    Private Sub cmbRelampingEsterno_TipoNew_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelampingEsterno_TipoNew.SelectedIndexChanged
        On Error Resume Next
        If (cmbRelampingEsterno_TipoNew.Tag = "A") Then Exit Sub
        txtRelampingEsterno_EfficienzaDopo.Value = getValore(cmbRelampingEsterno_TipoNew.SelectedIndex)
        Modificato = True
    End Sub

    Private Sub cmbRelampingEsterno_TipoSF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelampingEsterno_TipoSF.SelectedIndexChanged
        On Error Resume Next
        If (cmbRelampingEsterno_TipoSF.Tag = "A") Then Exit Sub
        txtRelampingEsterno_EfficienzaPrima.Value = getValore(cmbRelampingEsterno_TipoSF.SelectedIndex)
        Modificato = True
    End Sub

    ''' <summary>
    ''' Both checkboxes share this handler, and it re-reads both states, so each panel always
    ''' follows its own checkbox whichever one changed.
    ''' </summary>
    Private Sub chkRelampingInterno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRelampingEsterno.CheckedChanged, chkRelampingInterno.CheckedChanged
        Modificato = True
        Me.PanelRelamping_Interno.Enabled = chkRelampingInterno.Checked
        Me.PanelRelamping_Esterno.Enabled = chkRelampingEsterno.Checked
    End Sub

    ''' <summary>
    ''' Maps a lamp-type index to a fixed efficiency. Indexes 0 to 8 line up, in order, with the
    ''' nine entries RiempiCombo adds. Any other index, including -1 for no selection, returns 12,
    ''' the same as index 0. For example, index 5 gives 180 and index 8 gives 110.
    ''' </summary>
    Private Function getValore(indice As Integer) As Single
        Select Case indice
            Case 0
                Return 12
            Case 1
                Return 18
            Case 2
                Return 84
            Case 3
                Return 48
            Case 4
                Return 96
            Case 5
                Return 180
            Case 6
                Return 105
            Case 7
                Return 70
            Case 8
                Return 110
            Case Else
                Return 12
        End Select
    End Function

    Private Sub InitForm()
        ' If any step fails, it is skipped and initialization continues with the next line.
        On Error Resume Next

        ' All four efficiency boxes are set up as numeric fields through the same helper with
        ' identical arguments.
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtRelampingEsterno_EfficienzaDopo, 1000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtRelampingEsterno_EfficienzaPrima, 1000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtRelampingInterno_EfficienzaDopo, 1000, 0, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(Me.txtRelampingInterno_EfficienzaPrima, 1000, 0, 0)

        ' The position of each item is what gets saved, because New_Load and Registra store
        ' SelectedIndex rather than text. Reordering these entries would change the meaning of
        ' saved records.
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.BeginUpdate()
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Items.Clear()
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Items.Add(Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE))
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Items.Add(Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.AUTOMATICO))
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.EndUpdate()

        ' Six presence-control options are added. As above, their order is the stored encoding.
        Me.cmbIll_TipoSistemaControlloPresenza.BeginUpdate()
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Clear()
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF))
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO))
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_VARIATORE_LUCE))
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_AUTO_OFF))
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_VARIATORE_LUCE))
        Me.cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_AUTO_OFF))
        Me.cmbIll_TipoSistemaControlloPresenza.EndUpdate()

        ' All four type combos get the same list, so the getValore indexes apply equally to indoor
        ' and outdoor, existing and new.
        RiempiCombo(cmbRelampingInterno_TipoSF)
        RiempiCombo(cmbRelampingInterno_TipoNew)
        RiempiCombo(cmbRelampingEsterno_TipoSF)
        RiempiCombo(cmbRelampingEsterno_TipoNew)

    End Sub

    ''' <summary>
    ''' Adds nine entries. Their order must stay aligned with the cases in getValore, or a chosen
    ''' type would fill in another type's efficiency.
    ''' </summary>
    Private Sub RiempiCombo(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        cmb.BeginUpdate()
        cmb.Items.Clear()
        cmb.Items.Add(My.Resources.Resources.String33)
        cmb.Items.Add(My.Resources.Resources.String34)
        cmb.Items.Add(My.Resources.Resources.String35)
        cmb.Items.Add(My.Resources.Resources.String36)
        cmb.Items.Add(My.Resources.Resources.String37)
        cmb.Items.Add(My.Resources.Resources.String38)
        cmb.Items.Add(My.Resources.Resources.String39)
        cmb.Items.Add(My.Resources.Resources.String40)
        cmb.Items.Add(My.Resources.Resources.String41)
        cmb.EndUpdate()
    End Sub

    ''' <summary>
    ''' Call this only after Sostituzione is assigned and the constructor has filled the combos.
    ''' With Resume Next, a failing line, such as an out-of-range index or a missing record, is
    ''' skipped and loading continues.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' Layout is suspended so the many property changes below cause a single relayout when it
        ' resumes.
        Me.PanelRelamping_Esterno.SuspendLayout()
        Me.PanelRelamping_Interno.SuspendLayout()

        ' Setting Checked raises the checkbox handler, which enables or disables the indoor panel
        ' to match.
        chkRelampingInterno.Checked = Sostituzione.Relamping_Interno
        cmbRelampingInterno_TipoSF.SelectedIndex = Sostituzione.Relamping_Interno_StatoDiFatto

        ' The guard stops the selection below from overwriting the stored "after" efficiency.
        cmbRelampingInterno_TipoNew.Tag = "A"
        cmbRelampingInterno_TipoNew.SelectedIndex = Sostituzione.Relamping_Interno_New
        ' Both efficiencies are assigned after the combo selections, so the stored values win over
        ' anything the SF handler just wrote.
        txtRelampingInterno_EfficienzaPrima.Value = Sostituzione.Relamping_Interno_Efficienza_Prima
        txtRelampingInterno_EfficienzaDopo.Value = Sostituzione.Relamping_Interno_Efficienza_Dopo
        ' Clearing the Tag re-enables automatic efficiency fill-in for later user selections.
        cmbRelampingInterno_TipoNew.Tag = ""

        cmbIll_TipoSistemaControlloLuceArtificiale.SelectedIndex = Sostituzione.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
        cmbIll_TipoSistemaControlloPresenza.SelectedIndex = Sostituzione.Relamping_SistemaControlloPresenza_Interno

        chkRelampingEsterno.Checked = Sostituzione.Relamping_Esterno
        ' Same sequence as the indoor section: checkbox first, then the SF combo, then the guarded
        ' new-type combo and the stored efficiencies.
        cmbRelampingEsterno_TipoSF.SelectedIndex = Sostituzione.Relamping_Esterno_StatoDiFatto

        cmbRelampingEsterno_TipoNew.Tag = "A"
        cmbRelampingEsterno_TipoNew.SelectedIndex = Sostituzione.Relamping_Esterno_New
        txtRelampingEsterno_EfficienzaPrima.Value = Sostituzione.Relamping_Esterno_Efficienza_Prima
        txtRelampingEsterno_EfficienzaDopo.Value = Sostituzione.Relamping_Esterno_Efficienza_Dopo
        cmbRelampingEsterno_TipoNew.Tag = ""

        Me.PanelRelamping_Esterno.ResumeLayout()
        Me.PanelRelamping_Interno.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Always reports the input as valid; no control is inspected.
    ''' </summary>
    Public Function Controlla() As Boolean
        Return True
    End Function

    Private Sub Mostra()

    End Sub

    ''' <summary>
    ''' Mirrors New_Load field by field. Combos are saved as SelectedIndex, so an empty selection is
    ''' stored as -1. A failing assignment is skipped and the remaining fields are still written.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        Sostituzione.Relamping_Interno = chkRelampingInterno.Checked
        Sostituzione.Relamping_Interno_StatoDiFatto = cmbRelampingInterno_TipoSF.SelectedIndex
        Sostituzione.Relamping_Interno_New = cmbRelampingInterno_TipoNew.SelectedIndex
        Sostituzione.Relamping_Interno_Efficienza_Prima = txtRelampingInterno_EfficienzaPrima.Value
        Sostituzione.Relamping_Interno_Efficienza_Dopo = txtRelampingInterno_EfficienzaDopo.Value

        Sostituzione.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = cmbIll_TipoSistemaControlloLuceArtificiale.SelectedIndex
        Sostituzione.Relamping_SistemaControlloPresenza_Interno = cmbIll_TipoSistemaControlloPresenza.SelectedIndex

        Sostituzione.Relamping_Esterno = chkRelampingEsterno.Checked
        Sostituzione.Relamping_Esterno_StatoDiFatto = cmbRelampingEsterno_TipoSF.SelectedIndex
        Sostituzione.Relamping_Esterno_New = cmbRelampingEsterno_TipoNew.SelectedIndex
        Sostituzione.Relamping_Esterno_Efficienza_Prima = txtRelampingEsterno_EfficienzaPrima.Value
        Sostituzione.Relamping_Esterno_Efficienza_Dopo = txtRelampingEsterno_EfficienzaDopo.Value


    End Sub
End Class
