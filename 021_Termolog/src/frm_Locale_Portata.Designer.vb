<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Locale_Portata
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Locale_Portata))
        Me.butRegistra = New System.Windows.Forms.Button
        Me.butAnnulla = New System.Windows.Forms.Button
        Me.lblCosa = New System.Windows.Forms.Label
        Me.cmbFlussoProvenienteDa_Indiretta = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.txtAw_Indiretta = New System.Windows.Forms.TextBox
        Me.lblAw = New System.Windows.Forms.Label
        Me.lblAw2 = New System.Windows.Forms.Label
        Me.lblAwUM = New System.Windows.Forms.Label
        Me.Panel_Diretta_Immissione_Estrazione = New System.Windows.Forms.Panel
        Me.cmbZNR_Serra_Diretta = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkFlussoEspulsoAmbienteNon_Diretta = New System.Windows.Forms.CheckBox
        Me.PictureBoxFreeCooling = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel_qve_sup = New System.Windows.Forms.Panel
        Me.LogicalTipBox3 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox1 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.lblqvesupmax = New System.Windows.Forms.Label
        Me.cmbUM = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtqve_sup = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.PanelTipoSensore = New System.Windows.Forms.Panel
        Me.cmbTipoSensore2 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbTipoSensore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkFreeCooling = New System.Windows.Forms.CheckBox
        Me.cmbTipologiaDiffusore = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Panel_qve_ext = New System.Windows.Forms.Panel
        Me.LogicalTipBox4 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LogicalTipBox2 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.lblqveextmax = New System.Windows.Forms.Label
        Me.cmbUM2 = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtqve_ext = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbFunzionamentoVentilatori = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label19 = New System.Windows.Forms.Label
        Me.PanelPreRISCPreRAFF = New System.Windows.Forms.Panel
        Me.PanelTFlussoAria = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtT_ImmissioneFlussoAria = New System.Windows.Forms.TextBox
        Me.lblT_ImmissioneFlussoAria = New System.Windows.Forms.Label
        Me.chkFlussoAria = New System.Windows.Forms.CheckBox
        Me.PanelEtahru_eff = New System.Windows.Forms.Panel
        Me.Label58 = New System.Windows.Forms.Label
        Me.PictureBox_Etahrueff = New System.Windows.Forms.PictureBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.txtEtahru_eff = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkPresenteSistemaControlloPortata = New System.Windows.Forms.CheckBox
        Me.Panel_qve_night = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtqve_night = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbTipologiaVentilazione = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelImpiantoMistoAriaAcqua = New System.Windows.Forms.Panel
        Me.cmbDescrizioneImpiantoMisto = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkImpiantoMistoAriaAcqua = New System.Windows.Forms.CheckBox
        Me.PictureBox_DescrizioneImpiantoMisto = New System.Windows.Forms.PictureBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pctServizio = New System.Windows.Forms.PictureBox
        Me.Panel_Diretta_Immissione_Estrazione.SuspendLayout()
        CType(Me.PictureBoxFreeCooling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_qve_sup.SuspendLayout()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTipoSensore.SuspendLayout()
        Me.Panel_qve_ext.SuspendLayout()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreRISCPreRAFF.SuspendLayout()
        Me.PanelTFlussoAria.SuspendLayout()
        Me.PanelEtahru_eff.SuspendLayout()
        CType(Me.PictureBox_Etahrueff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_qve_night.SuspendLayout()
        Me.PanelImpiantoMistoAriaAcqua.SuspendLayout()
        CType(Me.PictureBox_DescrizioneImpiantoMisto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.pctServizio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butRegistra
        '
        resources.ApplyResources(Me.butRegistra, "butRegistra")
        Me.butRegistra.Name = "butRegistra"
        Me.butRegistra.UseVisualStyleBackColor = True
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = True
        '
        'lblCosa
        '
        resources.ApplyResources(Me.lblCosa, "lblCosa")
        Me.lblCosa.Name = "lblCosa"
        '
        'cmbFlussoProvenienteDa_Indiretta
        '
        Me.cmbFlussoProvenienteDa_Indiretta.DisplayMember = "Text"
        Me.cmbFlussoProvenienteDa_Indiretta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFlussoProvenienteDa_Indiretta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFlussoProvenienteDa_Indiretta.ForeColor = System.Drawing.Color.Black
        Me.cmbFlussoProvenienteDa_Indiretta.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFlussoProvenienteDa_Indiretta, "cmbFlussoProvenienteDa_Indiretta")
        Me.cmbFlussoProvenienteDa_Indiretta.Name = "cmbFlussoProvenienteDa_Indiretta"
        Me.cmbFlussoProvenienteDa_Indiretta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtAw_Indiretta
        '
        Me.txtAw_Indiretta.AcceptsReturn = True
        Me.txtAw_Indiretta.BackColor = System.Drawing.SystemColors.Window
        Me.txtAw_Indiretta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAw_Indiretta.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtAw_Indiretta, "txtAw_Indiretta")
        Me.txtAw_Indiretta.Name = "txtAw_Indiretta"
        '
        'lblAw
        '
        resources.ApplyResources(Me.lblAw, "lblAw")
        Me.lblAw.Name = "lblAw"
        '
        'lblAw2
        '
        resources.ApplyResources(Me.lblAw2, "lblAw2")
        Me.lblAw2.Name = "lblAw2"
        '
        'lblAwUM
        '
        resources.ApplyResources(Me.lblAwUM, "lblAwUM")
        Me.lblAwUM.Name = "lblAwUM"
        '
        'Panel_Diretta_Immissione_Estrazione
        '
        Me.Panel_Diretta_Immissione_Estrazione.Controls.Add(Me.cmbZNR_Serra_Diretta)
        Me.Panel_Diretta_Immissione_Estrazione.Controls.Add(Me.chkFlussoEspulsoAmbienteNon_Diretta)
        resources.ApplyResources(Me.Panel_Diretta_Immissione_Estrazione, "Panel_Diretta_Immissione_Estrazione")
        Me.Panel_Diretta_Immissione_Estrazione.Name = "Panel_Diretta_Immissione_Estrazione"
        '
        'cmbZNR_Serra_Diretta
        '
        Me.cmbZNR_Serra_Diretta.DisplayMember = "Text"
        Me.cmbZNR_Serra_Diretta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbZNR_Serra_Diretta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbZNR_Serra_Diretta, "cmbZNR_Serra_Diretta")
        Me.cmbZNR_Serra_Diretta.ForeColor = System.Drawing.Color.Black
        Me.cmbZNR_Serra_Diretta.FormattingEnabled = True
        Me.cmbZNR_Serra_Diretta.Name = "cmbZNR_Serra_Diretta"
        Me.cmbZNR_Serra_Diretta.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkFlussoEspulsoAmbienteNon_Diretta
        '
        resources.ApplyResources(Me.chkFlussoEspulsoAmbienteNon_Diretta, "chkFlussoEspulsoAmbienteNon_Diretta")
        Me.chkFlussoEspulsoAmbienteNon_Diretta.Name = "chkFlussoEspulsoAmbienteNon_Diretta"
        Me.chkFlussoEspulsoAmbienteNon_Diretta.UseVisualStyleBackColor = True
        '
        'PictureBoxFreeCooling
        '
        Me.PictureBoxFreeCooling.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxFreeCooling.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBoxFreeCooling, "PictureBoxFreeCooling")
        Me.PictureBoxFreeCooling.Name = "PictureBoxFreeCooling"
        Me.PictureBoxFreeCooling.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Panel_qve_sup
        '
        Me.Panel_qve_sup.Controls.Add(Me.LogicalTipBox3)
        Me.Panel_qve_sup.Controls.Add(Me.LogicalTipBox1)
        Me.Panel_qve_sup.Controls.Add(Me.LinkLabel1)
        Me.Panel_qve_sup.Controls.Add(Me.lblqvesupmax)
        Me.Panel_qve_sup.Controls.Add(Me.cmbUM)
        Me.Panel_qve_sup.Controls.Add(Me.Label15)
        Me.Panel_qve_sup.Controls.Add(Me.Label16)
        Me.Panel_qve_sup.Controls.Add(Me.txtqve_sup)
        Me.Panel_qve_sup.Controls.Add(Me.Label23)
        resources.ApplyResources(Me.Panel_qve_sup, "Panel_qve_sup")
        Me.Panel_qve_sup.Name = "Panel_qve_sup"
        '
        'LogicalTipBox3
        '
        Me.LogicalTipBox3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox3, "LogicalTipBox3")
        Me.LogicalTipBox3.Name = "LogicalTipBox3"
        Me.LogicalTipBox3.TabStop = False
        '
        'LogicalTipBox1
        '
        Me.LogicalTipBox1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox1, "LogicalTipBox1")
        Me.LogicalTipBox1.Name = "LogicalTipBox1"
        Me.LogicalTipBox1.TabStop = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'lblqvesupmax
        '
        resources.ApplyResources(Me.lblqvesupmax, "lblqvesupmax")
        Me.lblqvesupmax.BackColor = System.Drawing.Color.Transparent
        Me.lblqvesupmax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqvesupmax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqvesupmax.Name = "lblqvesupmax"
        '
        'cmbUM
        '
        Me.cmbUM.DisplayMember = "Text"
        Me.cmbUM.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUM.ForeColor = System.Drawing.Color.Black
        Me.cmbUM.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUM, "cmbUM")
        Me.cmbUM.Name = "cmbUM"
        Me.cmbUM.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtqve_sup
        '
        Me.txtqve_sup.AcceptsReturn = True
        Me.txtqve_sup.BackColor = System.Drawing.SystemColors.Window
        Me.txtqve_sup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtqve_sup.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtqve_sup, "txtqve_sup")
        Me.txtqve_sup.Name = "txtqve_sup"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'PanelTipoSensore
        '
        Me.PanelTipoSensore.Controls.Add(Me.cmbTipoSensore2)
        Me.PanelTipoSensore.Controls.Add(Me.cmbTipoSensore)
        resources.ApplyResources(Me.PanelTipoSensore, "PanelTipoSensore")
        Me.PanelTipoSensore.Name = "PanelTipoSensore"
        '
        'cmbTipoSensore2
        '
        Me.cmbTipoSensore2.DisplayMember = "Text"
        Me.cmbTipoSensore2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSensore2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSensore2.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSensore2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoSensore2, "cmbTipoSensore2")
        Me.cmbTipoSensore2.Name = "cmbTipoSensore2"
        Me.cmbTipoSensore2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbTipoSensore
        '
        Me.cmbTipoSensore.DisplayMember = "Text"
        Me.cmbTipoSensore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoSensore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSensore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoSensore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoSensore, "cmbTipoSensore")
        Me.cmbTipoSensore.Name = "cmbTipoSensore"
        Me.cmbTipoSensore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkFreeCooling
        '
        resources.ApplyResources(Me.chkFreeCooling, "chkFreeCooling")
        Me.chkFreeCooling.Name = "chkFreeCooling"
        Me.chkFreeCooling.UseVisualStyleBackColor = True
        '
        'cmbTipologiaDiffusore
        '
        Me.cmbTipologiaDiffusore.DisplayMember = "Text"
        Me.cmbTipologiaDiffusore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaDiffusore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaDiffusore.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaDiffusore.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaDiffusore, "cmbTipologiaDiffusore")
        Me.cmbTipologiaDiffusore.Name = "cmbTipologiaDiffusore"
        Me.cmbTipologiaDiffusore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Panel_qve_ext
        '
        Me.Panel_qve_ext.Controls.Add(Me.LogicalTipBox4)
        Me.Panel_qve_ext.Controls.Add(Me.LogicalTipBox2)
        Me.Panel_qve_ext.Controls.Add(Me.LinkLabel2)
        Me.Panel_qve_ext.Controls.Add(Me.lblqveextmax)
        Me.Panel_qve_ext.Controls.Add(Me.cmbUM2)
        Me.Panel_qve_ext.Controls.Add(Me.Label7)
        Me.Panel_qve_ext.Controls.Add(Me.Label6)
        Me.Panel_qve_ext.Controls.Add(Me.txtqve_ext)
        Me.Panel_qve_ext.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel_qve_ext, "Panel_qve_ext")
        Me.Panel_qve_ext.Name = "Panel_qve_ext"
        '
        'LogicalTipBox4
        '
        Me.LogicalTipBox4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox4, "LogicalTipBox4")
        Me.LogicalTipBox4.Name = "LogicalTipBox4"
        Me.LogicalTipBox4.TabStop = False
        '
        'LogicalTipBox2
        '
        Me.LogicalTipBox2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.LogicalTipBox2, "LogicalTipBox2")
        Me.LogicalTipBox2.Name = "LogicalTipBox2"
        Me.LogicalTipBox2.TabStop = False
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'lblqveextmax
        '
        resources.ApplyResources(Me.lblqveextmax, "lblqveextmax")
        Me.lblqveextmax.BackColor = System.Drawing.Color.Transparent
        Me.lblqveextmax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqveextmax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqveextmax.Name = "lblqveextmax"
        '
        'cmbUM2
        '
        Me.cmbUM2.DisplayMember = "Text"
        Me.cmbUM2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbUM2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUM2.ForeColor = System.Drawing.Color.Black
        Me.cmbUM2.FormattingEnabled = True
        resources.ApplyResources(Me.cmbUM2, "cmbUM2")
        Me.cmbUM2.Name = "cmbUM2"
        Me.cmbUM2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'txtqve_ext
        '
        Me.txtqve_ext.AcceptsReturn = True
        Me.txtqve_ext.BackColor = System.Drawing.SystemColors.Window
        Me.txtqve_ext.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtqve_ext.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtqve_ext, "txtqve_ext")
        Me.txtqve_ext.Name = "txtqve_ext"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'cmbFunzionamentoVentilatori
        '
        Me.cmbFunzionamentoVentilatori.DisplayMember = "Text"
        Me.cmbFunzionamentoVentilatori.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbFunzionamentoVentilatori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFunzionamentoVentilatori.ForeColor = System.Drawing.Color.Black
        Me.cmbFunzionamentoVentilatori.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFunzionamentoVentilatori, "cmbFunzionamentoVentilatori")
        Me.cmbFunzionamentoVentilatori.Name = "cmbFunzionamentoVentilatori"
        Me.cmbFunzionamentoVentilatori.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Name = "Label19"
        '
        'PanelPreRISCPreRAFF
        '
        Me.PanelPreRISCPreRAFF.Controls.Add(Me.PanelTFlussoAria)
        Me.PanelPreRISCPreRAFF.Controls.Add(Me.chkFlussoAria)
        resources.ApplyResources(Me.PanelPreRISCPreRAFF, "PanelPreRISCPreRAFF")
        Me.PanelPreRISCPreRAFF.Name = "PanelPreRISCPreRAFF"
        '
        'PanelTFlussoAria
        '
        Me.PanelTFlussoAria.Controls.Add(Me.Label25)
        Me.PanelTFlussoAria.Controls.Add(Me.txtT_ImmissioneFlussoAria)
        Me.PanelTFlussoAria.Controls.Add(Me.lblT_ImmissioneFlussoAria)
        resources.ApplyResources(Me.PanelTFlussoAria, "PanelTFlussoAria")
        Me.PanelTFlussoAria.Name = "PanelTFlussoAria"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'txtT_ImmissioneFlussoAria
        '
        Me.txtT_ImmissioneFlussoAria.AcceptsReturn = True
        Me.txtT_ImmissioneFlussoAria.BackColor = System.Drawing.SystemColors.Window
        Me.txtT_ImmissioneFlussoAria.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtT_ImmissioneFlussoAria, "txtT_ImmissioneFlussoAria")
        Me.txtT_ImmissioneFlussoAria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtT_ImmissioneFlussoAria.Name = "txtT_ImmissioneFlussoAria"
        '
        'lblT_ImmissioneFlussoAria
        '
        resources.ApplyResources(Me.lblT_ImmissioneFlussoAria, "lblT_ImmissioneFlussoAria")
        Me.lblT_ImmissioneFlussoAria.BackColor = System.Drawing.Color.Transparent
        Me.lblT_ImmissioneFlussoAria.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblT_ImmissioneFlussoAria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblT_ImmissioneFlussoAria.Name = "lblT_ImmissioneFlussoAria"
        '
        'chkFlussoAria
        '
        resources.ApplyResources(Me.chkFlussoAria, "chkFlussoAria")
        Me.chkFlussoAria.Name = "chkFlussoAria"
        Me.chkFlussoAria.UseVisualStyleBackColor = True
        '
        'PanelEtahru_eff
        '
        Me.PanelEtahru_eff.Controls.Add(Me.Label58)
        Me.PanelEtahru_eff.Controls.Add(Me.PictureBox_Etahrueff)
        Me.PanelEtahru_eff.Controls.Add(Me.Label59)
        Me.PanelEtahru_eff.Controls.Add(Me.txtEtahru_eff)
        Me.PanelEtahru_eff.Controls.Add(Me.Label18)
        resources.ApplyResources(Me.PanelEtahru_eff, "PanelEtahru_eff")
        Me.PanelEtahru_eff.Name = "PanelEtahru_eff"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        '
        'PictureBox_Etahrueff
        '
        Me.PictureBox_Etahrueff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_Etahrueff.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_Etahrueff, "PictureBox_Etahrueff")
        Me.PictureBox_Etahrueff.Name = "PictureBox_Etahrueff"
        Me.PictureBox_Etahrueff.TabStop = False
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        '
        'txtEtahru_eff
        '
        Me.txtEtahru_eff.AcceptsReturn = True
        Me.txtEtahru_eff.BackColor = System.Drawing.SystemColors.Window
        Me.txtEtahru_eff.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtEtahru_eff, "txtEtahru_eff")
        Me.txtEtahru_eff.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEtahru_eff.Name = "txtEtahru_eff"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        '
        'chkPresenteSistemaControlloPortata
        '
        resources.ApplyResources(Me.chkPresenteSistemaControlloPortata, "chkPresenteSistemaControlloPortata")
        Me.chkPresenteSistemaControlloPortata.Name = "chkPresenteSistemaControlloPortata"
        Me.chkPresenteSistemaControlloPortata.UseVisualStyleBackColor = True
        '
        'Panel_qve_night
        '
        Me.Panel_qve_night.Controls.Add(Me.Label10)
        Me.Panel_qve_night.Controls.Add(Me.Label13)
        Me.Panel_qve_night.Controls.Add(Me.Label14)
        Me.Panel_qve_night.Controls.Add(Me.txtqve_night)
        Me.Panel_qve_night.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.Panel_qve_night, "Panel_qve_night")
        Me.Panel_qve_night.Name = "Panel_qve_night"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'txtqve_night
        '
        Me.txtqve_night.AcceptsReturn = True
        Me.txtqve_night.BackColor = System.Drawing.SystemColors.Window
        Me.txtqve_night.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtqve_night.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtqve_night, "txtqve_night")
        Me.txtqve_night.Name = "txtqve_night"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'cmbTipologiaVentilazione
        '
        Me.cmbTipologiaVentilazione.DisplayMember = "Text"
        Me.cmbTipologiaVentilazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaVentilazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologiaVentilazione.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaVentilazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologiaVentilazione, "cmbTipologiaVentilazione")
        Me.cmbTipologiaVentilazione.Name = "cmbTipologiaVentilazione"
        Me.cmbTipologiaVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'PanelImpiantoMistoAriaAcqua
        '
        Me.PanelImpiantoMistoAriaAcqua.Controls.Add(Me.cmbDescrizioneImpiantoMisto)
        Me.PanelImpiantoMistoAriaAcqua.Controls.Add(Me.chkImpiantoMistoAriaAcqua)
        Me.PanelImpiantoMistoAriaAcqua.Controls.Add(Me.PictureBox_DescrizioneImpiantoMisto)
        resources.ApplyResources(Me.PanelImpiantoMistoAriaAcqua, "PanelImpiantoMistoAriaAcqua")
        Me.PanelImpiantoMistoAriaAcqua.Name = "PanelImpiantoMistoAriaAcqua"
        '
        'cmbDescrizioneImpiantoMisto
        '
        Me.cmbDescrizioneImpiantoMisto.DisplayMember = "Text"
        Me.cmbDescrizioneImpiantoMisto.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDescrizioneImpiantoMisto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDescrizioneImpiantoMisto.ForeColor = System.Drawing.Color.Black
        Me.cmbDescrizioneImpiantoMisto.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDescrizioneImpiantoMisto, "cmbDescrizioneImpiantoMisto")
        Me.cmbDescrizioneImpiantoMisto.Name = "cmbDescrizioneImpiantoMisto"
        Me.cmbDescrizioneImpiantoMisto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'chkImpiantoMistoAriaAcqua
        '
        resources.ApplyResources(Me.chkImpiantoMistoAriaAcqua, "chkImpiantoMistoAriaAcqua")
        Me.chkImpiantoMistoAriaAcqua.Name = "chkImpiantoMistoAriaAcqua"
        Me.chkImpiantoMistoAriaAcqua.UseVisualStyleBackColor = True
        '
        'PictureBox_DescrizioneImpiantoMisto
        '
        Me.PictureBox_DescrizioneImpiantoMisto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_DescrizioneImpiantoMisto.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_DescrizioneImpiantoMisto, "PictureBox_DescrizioneImpiantoMisto")
        Me.PictureBox_DescrizioneImpiantoMisto.Name = "PictureBox_DescrizioneImpiantoMisto"
        Me.PictureBox_DescrizioneImpiantoMisto.TabStop = False
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmbFlussoProvenienteDa_Indiretta)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblCosa)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAwUM)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtAw_Indiretta)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAw2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAw)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_Diretta_Immissione_Estrazione)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBoxFreeCooling)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelImpiantoMistoAriaAcqua)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_qve_sup)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbTipologiaVentilazione)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelTipoSensore)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_qve_night)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkFreeCooling)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkPresenteSistemaControlloPortata)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbTipologiaDiffusore)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelEtahru_eff)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel_qve_ext)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelPreRISCPreRAFF)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbFunzionamentoVentilatori)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label19)
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pctServizio
        '
        Me.pctServizio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pctServizio.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.pctServizio, "pctServizio")
        Me.pctServizio.Name = "pctServizio"
        Me.pctServizio.TabStop = False
        '
        'frm_Locale_Portata
        '
        Me.AcceptButton = Me.butRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butAnnulla
        Me.Controls.Add(Me.pctServizio)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.butRegistra)
        Me.Controls.Add(Me.butAnnulla)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Locale_Portata"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Panel_Diretta_Immissione_Estrazione.ResumeLayout(False)
        Me.Panel_Diretta_Immissione_Estrazione.PerformLayout()
        CType(Me.PictureBoxFreeCooling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_qve_sup.ResumeLayout(False)
        Me.Panel_qve_sup.PerformLayout()
        CType(Me.LogicalTipBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTipoSensore.ResumeLayout(False)
        Me.Panel_qve_ext.ResumeLayout(False)
        Me.Panel_qve_ext.PerformLayout()
        CType(Me.LogicalTipBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogicalTipBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreRISCPreRAFF.ResumeLayout(False)
        Me.PanelPreRISCPreRAFF.PerformLayout()
        Me.PanelTFlussoAria.ResumeLayout(False)
        Me.PanelTFlussoAria.PerformLayout()
        Me.PanelEtahru_eff.ResumeLayout(False)
        Me.PanelEtahru_eff.PerformLayout()
        CType(Me.PictureBox_Etahrueff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_qve_night.ResumeLayout(False)
        Me.Panel_qve_night.PerformLayout()
        Me.PanelImpiantoMistoAriaAcqua.ResumeLayout(False)
        Me.PanelImpiantoMistoAriaAcqua.PerformLayout()
        CType(Me.PictureBox_DescrizioneImpiantoMisto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.pctServizio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butRegistra As System.Windows.Forms.Button
    Friend WithEvents butAnnulla As System.Windows.Forms.Button
    Friend WithEvents lblCosa As System.Windows.Forms.Label
    Friend WithEvents cmbFlussoProvenienteDa_Indiretta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents txtAw_Indiretta As System.Windows.Forms.TextBox
    Friend WithEvents lblAw As System.Windows.Forms.Label
    Friend WithEvents lblAw2 As System.Windows.Forms.Label
    Friend WithEvents lblAwUM As System.Windows.Forms.Label
    Friend WithEvents Panel_Diretta_Immissione_Estrazione As System.Windows.Forms.Panel
    Friend WithEvents cmbZNR_Serra_Diretta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkFlussoEspulsoAmbienteNon_Diretta As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBoxFreeCooling As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_qve_sup As System.Windows.Forms.Panel
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtqve_sup As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelTipoSensore As System.Windows.Forms.Panel
    Friend WithEvents cmbTipoSensore2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbTipoSensore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkFreeCooling As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTipologiaDiffusore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel_qve_ext As System.Windows.Forms.Panel
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtqve_ext As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbFunzionamentoVentilatori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PanelPreRISCPreRAFF As System.Windows.Forms.Panel
    Friend WithEvents PanelTFlussoAria As System.Windows.Forms.Panel
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtT_ImmissioneFlussoAria As System.Windows.Forms.TextBox
    Public WithEvents lblT_ImmissioneFlussoAria As System.Windows.Forms.Label
    Friend WithEvents chkFlussoAria As System.Windows.Forms.CheckBox
    Friend WithEvents PanelEtahru_eff As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Etahrueff As System.Windows.Forms.PictureBox
    Public WithEvents Label58 As System.Windows.Forms.Label
    Public WithEvents Label59 As System.Windows.Forms.Label
    Public WithEvents txtEtahru_eff As System.Windows.Forms.TextBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkPresenteSistemaControlloPortata As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_qve_night As System.Windows.Forms.Panel
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtqve_night As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaVentilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelImpiantoMistoAriaAcqua As System.Windows.Forms.Panel
    Friend WithEvents cmbDescrizioneImpiantoMisto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkImpiantoMistoAriaAcqua As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox_DescrizioneImpiantoMisto As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbUM As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbUM2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblqvesupmax As System.Windows.Forms.Label
    Public WithEvents lblqveextmax As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LogicalTipBox1 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox2 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox3 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents LogicalTipBox4 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents pctServizio As System.Windows.Forms.PictureBox
End Class
