<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIlluminazioneLocale
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nella procedura di modifica del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrIlluminazioneLocale))
        Me.PanelIlluminazione_LOCALE = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Wp = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tipIll_Wp = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIll_Wp = New RensaTra.Controlli.LogicalTextBox()
        Me.chkIll_Wp = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbIll_TipoLampada = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tipCalcolo_wn = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.pctPDF_Illuminazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LinkLabel_Calcola_wn = New System.Windows.Forms.LinkLabel()
        Me.chkCalcolo_wn = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel_fa = New System.Windows.Forms.Panel()
        Me.tipIll_fa = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtIll_fa = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblIll_TipoVetroSerramenti = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chkIll_AccensioneContemporaneaApparecchi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIll_fa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbIll_TipoIlluminamentoAmbiente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIll_TipoSistemaControlloLuceArtificiale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIll_TipoVetroSerramenti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIll_TipoSistemaControlloPresenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIll_FattoreIlluminamentoCostante = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.tipTipoVetroSerramenti = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTipoIlluminamentoAmbiente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipTipoSistemaControlloLuceArtificiale = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.PanelIlluminazione_LOCALE.SuspendLayout()
        Me.Panel_Wp.SuspendLayout()
        CType(Me.tipIll_Wp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.tipCalcolo_wn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPDF_Illuminazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_fa.SuspendLayout()
        CType(Me.tipIll_fa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTipoVetroSerramenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTipoIlluminamentoAmbiente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipTipoSistemaControlloLuceArtificiale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelIlluminazione_LOCALE
        '
        resources.ApplyResources(Me.PanelIlluminazione_LOCALE, "PanelIlluminazione_LOCALE")
        Me.PanelIlluminazione_LOCALE.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Panel_Wp, 1, 9)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.chkIll_Wp, 0, 9)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_TipoLampada, 1, 6)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label14, 0, 6)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Panel2, 1, 0)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Panel_fa, 1, 8)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label28, 0, 0)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label26, 0, 1)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label22, 0, 2)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label24, 0, 3)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.lblIll_TipoVetroSerramenti, 0, 4)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.Label17, 0, 5)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.chkIll_AccensioneContemporaneaApparecchi, 0, 7)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.chkIll_fa, 0, 8)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_TipoIlluminamentoAmbiente, 1, 1)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_TipoSistemaControlloLuceArtificiale, 1, 2)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_TipoVetroSerramenti, 1, 4)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_TipoSistemaControlloPresenza, 1, 3)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.cmbIll_FattoreIlluminamentoCostante, 1, 5)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.tipTipoVetroSerramenti, 2, 4)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.tipTipoIlluminamentoAmbiente, 2, 1)
        Me.PanelIlluminazione_LOCALE.Controls.Add(Me.tipTipoSistemaControlloLuceArtificiale, 2, 2)
        Me.PanelIlluminazione_LOCALE.Name = "PanelIlluminazione_LOCALE"
        '
        'Panel_Wp
        '
        Me.Panel_Wp.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione_LOCALE.SetColumnSpan(Me.Panel_Wp, 2)
        Me.Panel_Wp.Controls.Add(Me.Label8)
        Me.Panel_Wp.Controls.Add(Me.tipIll_Wp)
        Me.Panel_Wp.Controls.Add(Me.Label1)
        Me.Panel_Wp.Controls.Add(Me.txtIll_Wp)
        resources.ApplyResources(Me.Panel_Wp, "Panel_Wp")
        Me.Panel_Wp.Name = "Panel_Wp"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'tipIll_Wp
        '
        Me.tipIll_Wp.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIll_Wp, "tipIll_Wp")
        Me.tipIll_Wp.Name = "tipIll_Wp"
        Me.tipIll_Wp.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'txtIll_Wp
        '
        Me.txtIll_Wp.AcceptsReturn = True
        Me.txtIll_Wp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIll_Wp.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtIll_Wp, "txtIll_Wp")
        Me.txtIll_Wp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIll_Wp.Name = "txtIll_Wp"
        Me.txtIll_Wp.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtIll_Wp.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Difetto
        Me.txtIll_Wp.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtIll_Wp.ValoreMaxValidazione = 0.0R
        Me.txtIll_Wp.ValoreMinValidazione = 0.0R
        '
        'chkIll_Wp
        '
        resources.ApplyResources(Me.chkIll_Wp, "chkIll_Wp")
        Me.chkIll_Wp.BackColor = System.Drawing.Color.White
        Me.chkIll_Wp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkIll_Wp.Name = "chkIll_Wp"
        Me.chkIll_Wp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_TipoLampada
        '
        Me.cmbIll_TipoLampada.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_TipoLampada, "cmbIll_TipoLampada")
        Me.cmbIll_TipoLampada.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoLampada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoLampada.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoLampada.FormattingEnabled = True
        Me.cmbIll_TipoLampada.Name = "cmbIll_TipoLampada"
        Me.cmbIll_TipoLampada.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione_LOCALE.SetColumnSpan(Me.Panel2, 2)
        Me.Panel2.Controls.Add(Me.tipCalcolo_wn)
        Me.Panel2.Controls.Add(Me.pctPDF_Illuminazione)
        Me.Panel2.Controls.Add(Me.txtIll_PotenzaTotaleIlluminazioneArtificiale)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.LinkLabel_Calcola_wn)
        Me.Panel2.Controls.Add(Me.chkCalcolo_wn)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'tipCalcolo_wn
        '
        Me.tipCalcolo_wn.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCalcolo_wn, "tipCalcolo_wn")
        Me.tipCalcolo_wn.Name = "tipCalcolo_wn"
        Me.tipCalcolo_wn.TabStop = False
        '
        'pctPDF_Illuminazione
        '
        Me.pctPDF_Illuminazione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctPDF_Illuminazione, "pctPDF_Illuminazione")
        Me.pctPDF_Illuminazione.Name = "pctPDF_Illuminazione"
        Me.pctPDF_Illuminazione.TabStop = False
        '
        'txtIll_PotenzaTotaleIlluminazioneArtificiale
        '
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.BackColor = System.Drawing.SystemColors.Window
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtIll_PotenzaTotaleIlluminazioneArtificiale, "txtIll_PotenzaTotaleIlluminazioneArtificiale")
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.Name = "txtIll_PotenzaTotaleIlluminazioneArtificiale"
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.TipDistanza = 5
        Me.txtIll_PotenzaTotaleIlluminazioneArtificiale.TipVisibile = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'LinkLabel_Calcola_wn
        '
        resources.ApplyResources(Me.LinkLabel_Calcola_wn, "LinkLabel_Calcola_wn")
        Me.LinkLabel_Calcola_wn.BackColor = System.Drawing.Color.White
        Me.LinkLabel_Calcola_wn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel_Calcola_wn.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel_Calcola_wn.Name = "LinkLabel_Calcola_wn"
        Me.LinkLabel_Calcola_wn.TabStop = True
        '
        'chkCalcolo_wn
        '
        resources.ApplyResources(Me.chkCalcolo_wn, "chkCalcolo_wn")
        Me.chkCalcolo_wn.BackColor = System.Drawing.Color.White
        Me.chkCalcolo_wn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkCalcolo_wn.Name = "chkCalcolo_wn"
        Me.chkCalcolo_wn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_fa
        '
        Me.Panel_fa.BackColor = System.Drawing.Color.White
        Me.PanelIlluminazione_LOCALE.SetColumnSpan(Me.Panel_fa, 2)
        Me.Panel_fa.Controls.Add(Me.tipIll_fa)
        Me.Panel_fa.Controls.Add(Me.Label13)
        Me.Panel_fa.Controls.Add(Me.txtIll_fa)
        resources.ApplyResources(Me.Panel_fa, "Panel_fa")
        Me.Panel_fa.Name = "Panel_fa"
        '
        'tipIll_fa
        '
        Me.tipIll_fa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipIll_fa, "tipIll_fa")
        Me.tipIll_fa.Name = "tipIll_fa"
        Me.tipIll_fa.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'txtIll_fa
        '
        Me.txtIll_fa.AcceptsReturn = True
        Me.txtIll_fa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIll_fa.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtIll_fa, "txtIll_fa")
        Me.txtIll_fa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIll_fa.Name = "txtIll_fa"
        Me.txtIll_fa.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtIll_fa.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Difetto
        Me.txtIll_fa.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtIll_fa.ValoreMaxValidazione = 0.0R
        Me.txtIll_fa.ValoreMinValidazione = 0.0R
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.White
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.White
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.White
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'lblIll_TipoVetroSerramenti
        '
        resources.ApplyResources(Me.lblIll_TipoVetroSerramenti, "lblIll_TipoVetroSerramenti")
        Me.lblIll_TipoVetroSerramenti.BackColor = System.Drawing.Color.White
        Me.lblIll_TipoVetroSerramenti.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIll_TipoVetroSerramenti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIll_TipoVetroSerramenti.Name = "lblIll_TipoVetroSerramenti"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'chkIll_AccensioneContemporaneaApparecchi
        '
        resources.ApplyResources(Me.chkIll_AccensioneContemporaneaApparecchi, "chkIll_AccensioneContemporaneaApparecchi")
        Me.chkIll_AccensioneContemporaneaApparecchi.BackColor = System.Drawing.Color.White
        Me.chkIll_AccensioneContemporaneaApparecchi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkIll_AccensioneContemporaneaApparecchi.Name = "chkIll_AccensioneContemporaneaApparecchi"
        Me.chkIll_AccensioneContemporaneaApparecchi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkIll_fa
        '
        resources.ApplyResources(Me.chkIll_fa, "chkIll_fa")
        Me.chkIll_fa.BackColor = System.Drawing.Color.White
        Me.chkIll_fa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkIll_fa.Name = "chkIll_fa"
        Me.chkIll_fa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_TipoIlluminamentoAmbiente
        '
        Me.cmbIll_TipoIlluminamentoAmbiente.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_TipoIlluminamentoAmbiente, "cmbIll_TipoIlluminamentoAmbiente")
        Me.cmbIll_TipoIlluminamentoAmbiente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoIlluminamentoAmbiente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoIlluminamentoAmbiente.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoIlluminamentoAmbiente.FormattingEnabled = True
        Me.cmbIll_TipoIlluminamentoAmbiente.Name = "cmbIll_TipoIlluminamentoAmbiente"
        Me.cmbIll_TipoIlluminamentoAmbiente.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_TipoSistemaControlloLuceArtificiale
        '
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_TipoSistemaControlloLuceArtificiale, "cmbIll_TipoSistemaControlloLuceArtificiale")
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.FormattingEnabled = True
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Name = "cmbIll_TipoSistemaControlloLuceArtificiale"
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_TipoVetroSerramenti
        '
        Me.cmbIll_TipoVetroSerramenti.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_TipoVetroSerramenti, "cmbIll_TipoVetroSerramenti")
        Me.cmbIll_TipoVetroSerramenti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoVetroSerramenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoVetroSerramenti.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoVetroSerramenti.FormattingEnabled = True
        Me.cmbIll_TipoVetroSerramenti.Name = "cmbIll_TipoVetroSerramenti"
        Me.cmbIll_TipoVetroSerramenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_TipoSistemaControlloPresenza
        '
        Me.cmbIll_TipoSistemaControlloPresenza.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_TipoSistemaControlloPresenza, "cmbIll_TipoSistemaControlloPresenza")
        Me.cmbIll_TipoSistemaControlloPresenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoSistemaControlloPresenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoSistemaControlloPresenza.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoSistemaControlloPresenza.FormattingEnabled = True
        Me.cmbIll_TipoSistemaControlloPresenza.Name = "cmbIll_TipoSistemaControlloPresenza"
        Me.cmbIll_TipoSistemaControlloPresenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbIll_FattoreIlluminamentoCostante
        '
        Me.cmbIll_FattoreIlluminamentoCostante.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbIll_FattoreIlluminamentoCostante, "cmbIll_FattoreIlluminamentoCostante")
        Me.cmbIll_FattoreIlluminamentoCostante.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_FattoreIlluminamentoCostante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_FattoreIlluminamentoCostante.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_FattoreIlluminamentoCostante.FormattingEnabled = True
        Me.cmbIll_FattoreIlluminamentoCostante.Name = "cmbIll_FattoreIlluminamentoCostante"
        Me.cmbIll_FattoreIlluminamentoCostante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'tipTipoVetroSerramenti
        '
        resources.ApplyResources(Me.tipTipoVetroSerramenti, "tipTipoVetroSerramenti")
        Me.tipTipoVetroSerramenti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTipoVetroSerramenti.Name = "tipTipoVetroSerramenti"
        Me.tipTipoVetroSerramenti.TabStop = False
        '
        'tipTipoIlluminamentoAmbiente
        '
        resources.ApplyResources(Me.tipTipoIlluminamentoAmbiente, "tipTipoIlluminamentoAmbiente")
        Me.tipTipoIlluminamentoAmbiente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTipoIlluminamentoAmbiente.Name = "tipTipoIlluminamentoAmbiente"
        Me.tipTipoIlluminamentoAmbiente.TabStop = False
        '
        'tipTipoSistemaControlloLuceArtificiale
        '
        resources.ApplyResources(Me.tipTipoSistemaControlloLuceArtificiale, "tipTipoSistemaControlloLuceArtificiale")
        Me.tipTipoSistemaControlloLuceArtificiale.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipTipoSistemaControlloLuceArtificiale.Name = "tipTipoSistemaControlloLuceArtificiale"
        Me.tipTipoSistemaControlloLuceArtificiale.TabStop = False
        '
        'ctrIlluminazioneLocale
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelIlluminazione_LOCALE)
        Me.Name = "ctrIlluminazioneLocale"
        Me.PanelIlluminazione_LOCALE.ResumeLayout(False)
        Me.PanelIlluminazione_LOCALE.PerformLayout()
        Me.Panel_Wp.ResumeLayout(False)
        Me.Panel_Wp.PerformLayout()
        CType(Me.tipIll_Wp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.tipCalcolo_wn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPDF_Illuminazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_fa.ResumeLayout(False)
        Me.Panel_fa.PerformLayout()
        CType(Me.tipIll_fa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTipoVetroSerramenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTipoIlluminamentoAmbiente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipTipoSistemaControlloLuceArtificiale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelIlluminazione_LOCALE As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbIll_TipoLampada As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tipCalcolo_wn As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents pctPDF_Illuminazione As RensaTra.Controlli.LogicalTipBox
    Public WithEvents txtIll_PotenzaTotaleIlluminazioneArtificiale As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel_Calcola_wn As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCalcolo_wn As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel_fa As System.Windows.Forms.Panel
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtIll_fa As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents lblIll_TipoVetroSerramenti As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkIll_AccensioneContemporaneaApparecchi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIll_fa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbIll_TipoIlluminamentoAmbiente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIll_TipoSistemaControlloLuceArtificiale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIll_TipoVetroSerramenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIll_TipoSistemaControlloPresenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIll_FattoreIlluminamentoCostante As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents tipIll_fa As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipTipoVetroSerramenti As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipTipoIlluminamentoAmbiente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipTipoSistemaControlloLuceArtificiale As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Panel_Wp As System.Windows.Forms.Panel
    Friend WithEvents tipIll_Wp As RensaTra.Controlli.LogicalTipBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtIll_Wp As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents chkIll_Wp As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents Label8 As System.Windows.Forms.Label

End Class
