' A WinForms user control that edits one room's artificial-lighting inputs, which are held in the
' Locale object. Mostra copies Locale into the controls and Registra copies the controls back, and
' both end with annullamodifiche so that Modificato starts again from false. InitForm runs once
' from the constructor and fills every combo while the change listener is suspended. The
' calculation link raises Aggiornami before it computes the total power from SupLocale and
' Classificazione. Event handlers run synchronously, so any values they assign to those two
' properties are the ones the calculation uses.
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl

Public Class ctrIlluminazioneLocale

    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised only by the calculation link, and before SupLocale and Classificazione are read, so a
    ''' handler can update them in time for the calculation.
    ''' </summary>
    Public Event Aggiornami()
    ''' <summary>
    ''' Watches every control inside PanelIlluminazione_LOCALE. It is the only source for
    ''' Modificato, and annullamodifiche resets it.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Returns false instead of failing when this is read before the constructor has
            ' created the listener.
            If dataListener Is Nothing Then Return False


            Return dataListener.IsDataChanged
        End Get
    End Property
    ''' <summary>
    ''' SupLocale and Classificazione are read only by the calculation link. Nothing in this control
    ''' assigns them, so the host or an Aggiornami handler must set them.
    ''' </summary>
    Public Property SupLocale As Double
    Public Property Classificazione As Int32
    ''' <summary>
    ''' Registra writes into this object without checking it for Nothing, while Mostra skips copying
    ''' its fields when it is Nothing.
    ''' </summary>
    Public Property Locale As Archivi.cl_INPUT_Illuminazione

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The listener must exist and be registered before InitForm runs, because InitForm
        ' suspends and then reactivates this same instance.
        dataListener = New DataChangeListener
        dataListener.RegistraControllo(PanelIlluminazione_LOCALE)


        ' Add any initialization after the InitializeComponent() call.
        InitForm()

    End Sub

    Private Sub LinkLabel_CalcolaVn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Calcola_wn.LinkClicked
        ' Any failing statement is skipped. For example, if function_wn throws, calcolo keeps its
        ' default of 0, and 0 is written into the power box.
        On Error Resume Next

        RaiseEvent Aggiornami()

        Dim calcolo As Double

        ' Processes pending window messages, including any raised by the Aggiornami handlers,
        ' before the calculation runs.
        System.Windows.Forms.Application.DoEvents()

        ' The result depends only on SupLocale and Classificazione, not on any value entered in
        ' this control.
        calcolo = Archivi.cl_INPUT_Illuminazione.function_wn(SupLocale, Me.Classificazione)

        ' Text and Value are both set so the shown text and the numeric value agree. Registra and
        ' Mostra work only through Value.
        txtIll_PotenzaTotaleIlluminazioneArtificiale.TextBox.Text = CStr(calcolo)
        txtIll_PotenzaTotaleIlluminazioneArtificiale.TextBox.Value = calcolo

    End Sub

    Private Sub chkCalcolo_wn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCalcolo_wn.CheckedChanged
        On Error Resume Next
        ' The polarity is the reverse of the fa and Wp boxes. Checked means the computed value is
        ' used, so the manual box is disabled. Unchecked enables the box and moves focus to it.
        txtIll_PotenzaTotaleIlluminazioneArtificiale.Enabled = Not chkCalcolo_wn.Checked
        If txtIll_PotenzaTotaleIlluminazioneArtificiale.Enabled = True Then
            txtIll_PotenzaTotaleIlluminazioneArtificiale.Focus()
        End If
    End Sub

    Private Sub chkIll_fa_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIll_fa.CheckedChanged
        On Error Resume Next
        ' Checked means a custom fa value is used, so the box is enabled and gets focus.
        txtIll_fa.Enabled = chkIll_fa.Checked
        If txtIll_fa.Enabled = True Then
            txtIll_fa.Focus()
        End If
    End Sub

    Private Sub chkIll_Wp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIll_Wp.CheckedChanged
        On Error Resume Next
        ' Follows the same pattern as fa: checked enables the custom Wp box and focuses it.
        txtIll_Wp.Enabled = chkIll_Wp.Checked
        If txtIll_Wp.Enabled = True Then
            txtIll_Wp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each combo's text is turned back into an enum by the matching String_a_Enum converter, so
    ''' the combo text must be one of the strings InitForm added. The fa and Wp values are stored
    ''' even when their checkboxes are unchecked. The method ends by resetting the listener, so
    ''' Modificato is false after saving.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        ' Reads the numeric Value of the inner TextBox, not its Text, so it picks up whatever the
        ' calculation link or the user last set.
        Me.Locale.PotenzaTotaleIlluminazioneArtificiale = CType(txtIll_PotenzaTotaleIlluminazioneArtificiale.TextBox.Value, Double)
        Me.Locale.TipoIlluminamentoAmbiente = Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_String_a_Enum(Me.cmbIll_TipoIlluminamentoAmbiente.Text)
        Me.Locale.TipoSistemaControlloLuceArtificiale = Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_String_a_Enum(Me.cmbIll_TipoSistemaControlloLuceArtificiale.Text)
        Me.Locale.TipoSistemaControlloPresenza = Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_String_a_Enum(Me.cmbIll_TipoSistemaControlloPresenza.Text)
        Me.Locale.TipoVetroSerramenti = Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_String_a_Enum(Me.cmbIll_TipoVetroSerramenti.Text)
        Me.Locale.boolAccensioneContemporaneaApparecchi = Me.chkIll_AccensioneContemporaneaApparecchi.Checked
        Me.Locale.FattoreIlluminamentoCostante = Archivi.cl_INPUT_Illuminazione.FATTORE_ILLUMINAMENTO_COSTANTE_Da_String_a_Enum(Me.cmbIll_FattoreIlluminamentoCostante.Text)
        Me.Locale.ill_UsaCENED2 = Me.chkCalcolo_wn.Checked
        Me.Locale.impostafaPersonale = chkIll_fa.Checked
        Me.Locale.faPersonale = CType(txtIll_fa.Value, Double)
        Locale.impostaWpPersonale = chkIll_Wp.Checked
        Locale.WpPersonale = CType(txtIll_Wp.Value, Double)
        ' The lamp type is stored as an offset from LAMPADE_AD_INCANDESCENZA. Combo index 0 is LAMPADE_AD_INCANDESCENZA, so
        ' the items added in InitForm must follow the enum order, with no gaps.
        Me.Locale.TipoLampada = cmbIll_TipoLampada.SelectedIndex + Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA

        annullamodifiche()
    End Sub

    ''' <summary>
    ''' Does the reverse of Registra. When Locale is Nothing, the controls keep whatever they showed
    ''' before, but the Wp visibility and the listener reset are still applied.
    ''' </summary>
    Public Sub Mostra()

        On Error Resume Next

        If Me.Locale IsNot Nothing Then
            txtIll_PotenzaTotaleIlluminazioneArtificiale.TextBox.Value = Me.Locale.PotenzaTotaleIlluminazioneArtificiale
            cmbIll_TipoIlluminamentoAmbiente.Text = Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(Me.Locale.TipoIlluminamentoAmbiente)
            cmbIll_TipoSistemaControlloLuceArtificiale.Text = Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(Me.Locale.TipoSistemaControlloLuceArtificiale)
            cmbIll_TipoSistemaControlloPresenza.Text = Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Me.Locale.TipoSistemaControlloPresenza)
            cmbIll_TipoVetroSerramenti.Text = Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Me.Locale.TipoVetroSerramenti)
            ' The glazing type is disabled when the project-wide double-skin glass facade flag is
            ' set. The label and the combo always share the same state.
            lblIll_TipoVetroSerramenti.Enabled = Not Archivi.ClGlobal.prog.Ill_boolEdificioFacciataVetrataADoppiaPelle
            cmbIll_TipoVetroSerramenti.Enabled = lblIll_TipoVetroSerramenti.Enabled
            chkIll_AccensioneContemporaneaApparecchi.Checked = Me.Locale.boolAccensioneContemporaneaApparecchi
            cmbIll_FattoreIlluminamentoCostante.Text = Archivi.cl_INPUT_Illuminazione.FATTORE_ILLUMINAMENTO_COSTANTE_Da_Enum_a_String(Me.Locale.FattoreIlluminamentoCostante)
            chkCalcolo_wn.Checked = Me.Locale.ill_UsaCENED2
            chkIll_fa.Checked = Me.Locale.impostafaPersonale
            txtIll_fa.Value = Me.Locale.faPersonale
            Me.chkIll_Wp.Checked = Me.Locale.impostaWpPersonale
            Me.txtIll_Wp.Value = Me.Locale.WpPersonale
            ' Stored values below LAMPADE_AD_INCANDESCENZA leave the combo as it is (index 0 after InitForm, or
            ' whatever the previous room selected).
            If CType(Me.Locale.TipoLampada, Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA) >= Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA Then
                ' For example, a stored value of LAMPADE_AD_INCANDESCENZA + 3 selects index 3,
                ' which InitForm filled with LAMPADE_A_SCARICA.
                Me.cmbIll_TipoLampada.SelectedIndex = CType(Me.Locale.TipoLampada, Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA) - Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA
            End If
        End If
        ' Hides the Wp option and its panel when IsLombardia is set. This runs whether or not
        ' Locale is assigned.
        Me.chkIll_Wp.Visible = Not Archivi.ClGlobal.prog.IsLombardia
        Me.Panel_Wp.Visible = Not Archivi.ClGlobal.prog.IsLombardia
        ' Resets after loading so that values set by code are not counted as user edits when
        ' Modificato is read.
        annullamodifiche()
    End Sub


    ''' <summary>
    ''' Public so the host can discard the changed state. Unlike the other methods it has no error
    ''' trap, so the listener must already exist when it is called.
    ''' </summary>
    Public Sub annullamodifiche()
        dataListener.ResetListener()

        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.Refresh()

    End Sub


    Private Sub InitForm()
        On Error Resume Next

        ' Suspends the listener while the boxes and combos are configured and filled. It is
        ' reactivated at the end of this method.
        dataListener.SospendiListener()

        ' The power box is the inner TextBox of a composite control, the same one the calculation
        ' handler and Registra use. The two custom-value boxes are configured directly.
        HelperTextBox.InitNumericTextbox(txtIll_PotenzaTotaleIlluminazioneArtificiale.TextBox, 10000000, Strumenti.Formattazione.DecimaliW, 0)
        HelperTextBox.InitNumericTextbox(txtIll_fa, 1, 1, 0)
        HelperTextBox.InitNumericTextbox(txtIll_Wp, 1000, 1, 0)

        ' Each tooltip is loaded by its key from the shared tooltip file, with images taken from
        ' the help images folder.
        tipCalcolo_wn.SetMsgTip(Programma.File_Tooltip, "000039_Zone_LocaliIlluminazioneCened", Programma.Folder_ImmaginiHelp)
        pctPDF_Illuminazione.SetMsgTip(Programma.File_Tooltip, "000033_Zone_LocaliIlluminazione", Programma.Folder_ImmaginiHelp)

        tipIll_fa.SetMsgTip(Programma.File_Tooltip, "000158_Zone_Illuminazione_FattoreAssenza", Programma.Folder_ImmaginiHelp)
        tipTipoIlluminamentoAmbiente.SetMsgTip(Programma.File_Tooltip, "000159_Zone_Illuminazione_LivelloIlluminamento", Programma.Folder_ImmaginiHelp)
        tipTipoSistemaControlloLuceArtificiale.SetMsgTip(Programma.File_Tooltip, "000161_Zone_Illuminazione_SistemaControllo", Programma.Folder_ImmaginiHelp)
        tipTipoVetroSerramenti.SetMsgTip(Programma.File_Tooltip, "000160_Zone_Illuminazione_TipoVetro", Programma.Folder_ImmaginiHelp)
        tipIll_Wp.SetMsgTip(Programma.File_Tooltip, "000162_Zone_Illuminazione_EnergiaParassita", Programma.Folder_ImmaginiHelp)

        ' These combos are stored by text, so the order of their items here affects only the
        ' display. Each item comes from the same Da_Enum_a_String converter whose output Registra
        ' parses back.
        cmbIll_TipoIlluminamentoAmbiente.Items.Clear()
        cmbIll_TipoIlluminamentoAmbiente.Items.Add(Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_ILLUMINAMENTO_AMBIENTE.SUPERIORE_500_LUX))
        cmbIll_TipoIlluminamentoAmbiente.Items.Add(Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_ILLUMINAMENTO_AMBIENTE.DA_300_A_500_LUX))
        cmbIll_TipoIlluminamentoAmbiente.Items.Add(Archivi.cl_INPUT_Illuminazione.ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX))

        cmbIll_TipoSistemaControlloLuceArtificiale.Items.Clear()
        cmbIll_TipoSistemaControlloLuceArtificiale.Items.Add(Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.AUTOMATICO))
        cmbIll_TipoSistemaControlloLuceArtificiale.Items.Add(Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE))

        cmbIll_TipoSistemaControlloPresenza.Items.Clear()
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF))
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO))
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_VARIATORE_LUCE))
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_AUTO_OFF))
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_VARIATORE_LUCE))
        cmbIll_TipoSistemaControlloPresenza.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_AUTO_OFF))
        ' Widens only the drop-down list, which leaves room for the long presence-control
        ' descriptions without changing the combo's own width.
        cmbIll_TipoSistemaControlloPresenza.DropDownWidth = 600

        cmbIll_TipoVetroSerramenti.Items.Clear()
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO))
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.SINGOLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO))
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO))
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO))
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO))
        cmbIll_TipoVetroSerramenti.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_VETRO_SERRAMENTI.TRIPLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO))

        cmbIll_FattoreIlluminamentoCostante.Items.Clear()
        cmbIll_FattoreIlluminamentoCostante.Items.Add(Archivi.cl_INPUT_Illuminazione.FATTORE_ILLUMINAMENTO_COSTANTE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_FATTORE_ILLUMINAMENTO_COSTANTE.CON_CONTROLLO))
        cmbIll_FattoreIlluminamentoCostante.Items.Add(Archivi.cl_INPUT_Illuminazione.FATTORE_ILLUMINAMENTO_COSTANTE_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_FATTORE_ILLUMINAMENTO_COSTANTE.SENZA_CONTROLLO))


        ' This combo is stored by index instead of by text. Selecting LAMPADE_A_LED, for example,
        ' gives index 2, which Registra stores as LAMPADE_AD_INCANDESCENZA + 2.
        cmbIll_TipoLampada.Items.Clear()
        cmbIll_TipoLampada.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA))
        cmbIll_TipoLampada.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_FLUORESCENTI))
        cmbIll_TipoLampada.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_A_LED))
        cmbIll_TipoLampada.Items.Add(Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(Archivi.cl_INPUT_Illuminazione.E_TIPO_LAMPADA.LAMPADE_A_SCARICA))
        ' A fresh panel defaults to the first lamp type, which Registra stores as LAMPADE_AD_INCANDESCENZA.
        cmbIll_TipoLampada.SelectedIndex = 0


        ' Reactivated only after every control has its items and default selection.
        dataListener.AttivaListener()

    End Sub

End Class
