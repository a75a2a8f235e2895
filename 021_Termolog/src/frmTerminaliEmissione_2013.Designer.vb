<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTerminaliEmissione_2013
    Inherits RensaTra.LogicalForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTerminaliEmissione_2013))
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmdRegistra = New System.Windows.Forms.Button()
        Me.SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(CType(Me, System.Windows.Forms.Control))
        Me.SuperToolTip2 = New Syncfusion.Windows.Forms.Tools.SuperToolTip(CType(Me, System.Windows.Forms.Control))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.LinkLabelSuggerisci = New System.Windows.Forms.LinkLabel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lbl_UMPotenzaRiferimento = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDeltaTetaRef = New RensaTra.Controlli.LogicalTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPt = New RensaTra.Controlli.LogicalTextBox()
        Me.lblPotenzaRiferimento = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblUMCoeffMoltiplicatore = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFi_des = New RensaTra.Controlli.LogicalTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCoefficienteMoltiplicatore = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCoeffMoltiplicatore = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtB = New RensaTra.Controlli.LogicalTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtEsponentiCurva = New RensaTra.Controlli.LogicalTextBox()
        Me.txtFi_primo_des = New RensaTra.Controlli.LogicalTextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txt_T_mandata = New RensaTra.Controlli.LogicalTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPortataMassicaRiferimento = New RensaTra.Controlli.LogicalTextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cmbGrandezzaRiferimento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelPortataMassica = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label562 = New System.Windows.Forms.Label()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txt_T_ritorno = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtPortataMassicaProgetto = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PictureBoxTerminale = New System.Windows.Forms.PictureBox()
        Me.PanelConRegolazione = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel_OnOff = New System.Windows.Forms.Panel()
        Me.cmbOnOff_CircuitoByPass = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmbOnOff_CaratteristicaValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel_Modulante = New System.Windows.Forms.Panel()
        Me.PictureBox_Modulante_PotenzaPer = New System.Windows.Forms.PictureBox()
        Me.cmbModulante_CaratteristicaValvola = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblScelta2 = New System.Windows.Forms.Label()
        Me.cmbModulante_PotenzaPer = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblScelta1 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmbRegolazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkConValvolaTermostatica = New System.Windows.Forms.CheckBox()
        Me.chkSenzaRegolazione = New System.Windows.Forms.CheckBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ExpandablePanel2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.ExpandablePanel3 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPortataMassica.SuspendLayout()
        CType(Me.PictureBoxTerminale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelConRegolazione.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel_OnOff.SuspendLayout()
        Me.Panel_Modulante.SuspendLayout()
        CType(Me.PictureBox_Modulante_PotenzaPer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.ExpandablePanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandablePanel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ExpandablePanel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAnnulla
        '
        resources.ApplyResources(Me.cmdAnnulla, "cmdAnnulla")
        Me.cmdAnnulla.BackColor = System.Drawing.Color.Transparent
        Me.cmdAnnulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = False
        '
        'cmdRegistra
        '
        resources.ApplyResources(Me.cmdRegistra, "cmdRegistra")
        Me.cmdRegistra.BackColor = System.Drawing.Color.Transparent
        Me.cmdRegistra.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegistra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.UseVisualStyleBackColor = False
        '
        'SuperToolTip1
        '
        Me.SuperToolTip1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'SuperToolTip2
        '
        Me.SuperToolTip2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.ToolTip1.SetToolTip(Me.txtNome, resources.GetString("txtNome.ToolTip"))
        '
        'LinkLabelSuggerisci
        '
        resources.ApplyResources(Me.LinkLabelSuggerisci, "LinkLabelSuggerisci")
        Me.LinkLabelSuggerisci.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabelSuggerisci.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelSuggerisci.Name = "LinkLabelSuggerisci"
        Me.LinkLabelSuggerisci.TabStop = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Name = "Label27"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        '
        'lbl_UMPotenzaRiferimento
        '
        resources.ApplyResources(Me.lbl_UMPotenzaRiferimento, "lbl_UMPotenzaRiferimento")
        Me.lbl_UMPotenzaRiferimento.BackColor = System.Drawing.Color.Transparent
        Me.lbl_UMPotenzaRiferimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_UMPotenzaRiferimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_UMPotenzaRiferimento.Name = "lbl_UMPotenzaRiferimento"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'txtDeltaTetaRef
        '
        Me.txtDeltaTetaRef.AcceptsReturn = True
        Me.txtDeltaTetaRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtDeltaTetaRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDeltaTetaRef.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtDeltaTetaRef, "txtDeltaTetaRef")
        Me.txtDeltaTetaRef.Name = "txtDeltaTetaRef"
        Me.txtDeltaTetaRef.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtDeltaTetaRef.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtDeltaTetaRef.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtDeltaTetaRef.ValoreMaxValidazione = 0.0R
        Me.txtDeltaTetaRef.ValoreMinValidazione = 0.0R
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtPt
        '
        Me.txtPt.AcceptsReturn = True
        Me.txtPt.BackColor = System.Drawing.SystemColors.Window
        Me.txtPt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPt.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPt, "txtPt")
        Me.txtPt.Name = "txtPt"
        Me.txtPt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtPt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtPt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtPt.ValoreMaxValidazione = 0.0R
        Me.txtPt.ValoreMinValidazione = 0.0R
        '
        'lblPotenzaRiferimento
        '
        resources.ApplyResources(Me.lblPotenzaRiferimento, "lblPotenzaRiferimento")
        Me.lblPotenzaRiferimento.BackColor = System.Drawing.Color.Transparent
        Me.lblPotenzaRiferimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPotenzaRiferimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPotenzaRiferimento.Name = "lblPotenzaRiferimento"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label64.Name = "Label64"
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblUMCoeffMoltiplicatore
        '
        resources.ApplyResources(Me.lblUMCoeffMoltiplicatore, "lblUMCoeffMoltiplicatore")
        Me.lblUMCoeffMoltiplicatore.BackColor = System.Drawing.Color.Transparent
        Me.lblUMCoeffMoltiplicatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUMCoeffMoltiplicatore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUMCoeffMoltiplicatore.Name = "lblUMCoeffMoltiplicatore"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'txtFi_des
        '
        Me.txtFi_des.AcceptsReturn = True
        Me.txtFi_des.BackColor = System.Drawing.SystemColors.Window
        Me.txtFi_des.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtFi_des, "txtFi_des")
        Me.txtFi_des.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFi_des.Name = "txtFi_des"
        Me.txtFi_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtFi_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtFi_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtFi_des.ValoreMaxValidazione = 0.0R
        Me.txtFi_des.ValoreMinValidazione = 0.0R
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Name = "Label25"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'txtCoefficienteMoltiplicatore
        '
        Me.txtCoefficienteMoltiplicatore.AcceptsReturn = True
        Me.txtCoefficienteMoltiplicatore.BackColor = System.Drawing.SystemColors.Window
        Me.txtCoefficienteMoltiplicatore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCoefficienteMoltiplicatore.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtCoefficienteMoltiplicatore, "txtCoefficienteMoltiplicatore")
        Me.txtCoefficienteMoltiplicatore.Name = "txtCoefficienteMoltiplicatore"
        Me.txtCoefficienteMoltiplicatore.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtCoefficienteMoltiplicatore.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtCoefficienteMoltiplicatore.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtCoefficienteMoltiplicatore.ValoreMaxValidazione = 0.0R
        Me.txtCoefficienteMoltiplicatore.ValoreMinValidazione = 0.0R
        '
        'lblCoeffMoltiplicatore
        '
        resources.ApplyResources(Me.lblCoeffMoltiplicatore, "lblCoeffMoltiplicatore")
        Me.lblCoeffMoltiplicatore.BackColor = System.Drawing.Color.Transparent
        Me.lblCoeffMoltiplicatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoeffMoltiplicatore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCoeffMoltiplicatore.Name = "lblCoeffMoltiplicatore"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'txtB
        '
        Me.txtB.AcceptsReturn = True
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        Me.txtB.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtB, "txtB")
        Me.txtB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtB.Name = "txtB"
        Me.txtB.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtB.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtB.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtB.ValoreMaxValidazione = 0.0R
        Me.txtB.ValoreMinValidazione = 0.0R
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Name = "Label66"
        '
        'txtEsponentiCurva
        '
        Me.txtEsponentiCurva.AcceptsReturn = True
        Me.txtEsponentiCurva.BackColor = System.Drawing.SystemColors.Window
        Me.txtEsponentiCurva.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEsponentiCurva.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEsponentiCurva, "txtEsponentiCurva")
        Me.txtEsponentiCurva.Name = "txtEsponentiCurva"
        Me.txtEsponentiCurva.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtEsponentiCurva.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEsponentiCurva.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtEsponentiCurva.ValoreMaxValidazione = 0.0R
        Me.txtEsponentiCurva.ValoreMinValidazione = 0.0R
        '
        'txtFi_primo_des
        '
        Me.txtFi_primo_des.AcceptsReturn = True
        Me.txtFi_primo_des.BackColor = System.Drawing.SystemColors.Window
        Me.txtFi_primo_des.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtFi_primo_des, "txtFi_primo_des")
        Me.txtFi_primo_des.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFi_primo_des.Name = "txtFi_primo_des"
        Me.txtFi_primo_des.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtFi_primo_des.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtFi_primo_des.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtFi_primo_des.ValoreMaxValidazione = 0.0R
        Me.txtFi_primo_des.ValoreMinValidazione = 0.0R
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Name = "Label71"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Name = "Label62"
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Name = "Label61"
        '
        'txt_T_mandata
        '
        Me.txt_T_mandata.AcceptsReturn = True
        Me.txt_T_mandata.BackColor = System.Drawing.SystemColors.Window
        Me.txt_T_mandata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_T_mandata.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txt_T_mandata, "txt_T_mandata")
        Me.txt_T_mandata.Name = "txt_T_mandata"
        Me.txt_T_mandata.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txt_T_mandata.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txt_T_mandata.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_T_mandata.ValoreMaxValidazione = 0.0R
        Me.txt_T_mandata.ValoreMinValidazione = 0.0R
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Name = "Label9"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'txtPortataMassicaRiferimento
        '
        Me.txtPortataMassicaRiferimento.AcceptsReturn = True
        Me.txtPortataMassicaRiferimento.BackColor = System.Drawing.SystemColors.Window
        Me.txtPortataMassicaRiferimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPortataMassicaRiferimento.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtPortataMassicaRiferimento, "txtPortataMassicaRiferimento")
        Me.txtPortataMassicaRiferimento.Name = "txtPortataMassicaRiferimento"
        Me.txtPortataMassicaRiferimento.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtPortataMassicaRiferimento.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtPortataMassicaRiferimento.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtPortataMassicaRiferimento.ValoreMaxValidazione = 0.0R
        Me.txtPortataMassicaRiferimento.ValoreMinValidazione = 0.0R
        '
        'Label99
        '
        resources.ApplyResources(Me.Label99, "Label99")
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label99.Name = "Label99"
        '
        'cmbGrandezzaRiferimento
        '
        Me.cmbGrandezzaRiferimento.DisplayMember = "Text"
        Me.cmbGrandezzaRiferimento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGrandezzaRiferimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrandezzaRiferimento.ForeColor = System.Drawing.Color.Black
        Me.cmbGrandezzaRiferimento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbGrandezzaRiferimento, "cmbGrandezzaRiferimento")
        Me.cmbGrandezzaRiferimento.Name = "cmbGrandezzaRiferimento"
        Me.cmbGrandezzaRiferimento.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label13.Name = "Label13"
        '
        'PanelPortataMassica
        '
        Me.PanelPortataMassica.BackColor = System.Drawing.Color.White
        Me.PanelPortataMassica.Controls.Add(Me.txtPortataMassicaRiferimento)
        Me.PanelPortataMassica.Controls.Add(Me.Label99)
        Me.PanelPortataMassica.Controls.Add(Me.Label18)
        Me.PanelPortataMassica.Controls.Add(Me.Label14)
        Me.PanelPortataMassica.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.PanelPortataMassica, "PanelPortataMassica")
        Me.PanelPortataMassica.Name = "PanelPortataMassica"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label18.Name = "Label18"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Name = "Label21"
        '
        'Label562
        '
        resources.ApplyResources(Me.Label562, "Label562")
        Me.Label562.BackColor = System.Drawing.Color.Transparent
        Me.Label562.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label562.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label562.Name = "Label562"
        '
        'Label203
        '
        resources.ApplyResources(Me.Label203, "Label203")
        Me.Label203.BackColor = System.Drawing.Color.Transparent
        Me.Label203.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label203.ForeColor = System.Drawing.Color.Black
        Me.Label203.Name = "Label203"
        '
        'Label100
        '
        resources.ApplyResources(Me.Label100, "Label100")
        Me.Label100.BackColor = System.Drawing.Color.White
        Me.Label100.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label100.Name = "Label100"
        '
        'txt_T_ritorno
        '
        Me.txt_T_ritorno.AcceptsReturn = True
        Me.txt_T_ritorno.BackColor = System.Drawing.SystemColors.Window
        Me.txt_T_ritorno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_T_ritorno.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txt_T_ritorno, "txt_T_ritorno")
        Me.txt_T_ritorno.Name = "txt_T_ritorno"
        Me.txt_T_ritorno.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txt_T_ritorno.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txt_T_ritorno.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txt_T_ritorno.ValoreMaxValidazione = 0.0R
        Me.txt_T_ritorno.ValoreMinValidazione = 0.0R
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label30.Name = "Label30"
        '
        'txtPortataMassicaProgetto
        '
        Me.txtPortataMassicaProgetto.AcceptsReturn = True
        Me.txtPortataMassicaProgetto.BackColor = System.Drawing.SystemColors.Window
        Me.txtPortataMassicaProgetto.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtPortataMassicaProgetto, "txtPortataMassicaProgetto")
        Me.txtPortataMassicaProgetto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPortataMassicaProgetto.Name = "txtPortataMassicaProgetto"
        Me.txtPortataMassicaProgetto.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtPortataMassicaProgetto.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtPortataMassicaProgetto.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Testo
        Me.txtPortataMassicaProgetto.ValoreMaxValidazione = 0.0R
        Me.txtPortataMassicaProgetto.ValoreMinValidazione = 0.0R
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Name = "Label31"
        '
        'PictureBoxTerminale
        '
        Me.PictureBoxTerminale.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.PictureBoxTerminale, "PictureBoxTerminale")
        Me.PictureBoxTerminale.Name = "PictureBoxTerminale"
        Me.PictureBoxTerminale.TabStop = False
        '
        'PanelConRegolazione
        '
        Me.PanelConRegolazione.BackColor = System.Drawing.Color.White
        Me.PanelConRegolazione.Controls.Add(Me.Panel9)
        Me.PanelConRegolazione.Controls.Add(Me.Panel_OnOff)
        Me.PanelConRegolazione.Controls.Add(Me.Panel_Modulante)
        Me.PanelConRegolazione.Controls.Add(Me.Panel8)
        Me.PanelConRegolazione.Controls.Add(Me.chkConValvolaTermostatica)
        resources.ApplyResources(Me.PanelConRegolazione, "PanelConRegolazione")
        Me.PanelConRegolazione.Name = "PanelConRegolazione"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.PictureBoxTerminale)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'Panel_OnOff
        '
        Me.Panel_OnOff.Controls.Add(Me.cmbOnOff_CircuitoByPass)
        Me.Panel_OnOff.Controls.Add(Me.Label28)
        Me.Panel_OnOff.Controls.Add(Me.cmbOnOff_CaratteristicaValvola)
        Me.Panel_OnOff.Controls.Add(Me.Label29)
        resources.ApplyResources(Me.Panel_OnOff, "Panel_OnOff")
        Me.Panel_OnOff.Name = "Panel_OnOff"
        '
        'cmbOnOff_CircuitoByPass
        '
        Me.cmbOnOff_CircuitoByPass.DisplayMember = "Text"
        Me.cmbOnOff_CircuitoByPass.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOnOff_CircuitoByPass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOnOff_CircuitoByPass.ForeColor = System.Drawing.Color.Black
        Me.cmbOnOff_CircuitoByPass.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOnOff_CircuitoByPass, "cmbOnOff_CircuitoByPass")
        Me.cmbOnOff_CircuitoByPass.Name = "cmbOnOff_CircuitoByPass"
        Me.cmbOnOff_CircuitoByPass.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'cmbOnOff_CaratteristicaValvola
        '
        Me.cmbOnOff_CaratteristicaValvola.DisplayMember = "Text"
        Me.cmbOnOff_CaratteristicaValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOnOff_CaratteristicaValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOnOff_CaratteristicaValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbOnOff_CaratteristicaValvola.FormattingEnabled = True
        resources.ApplyResources(Me.cmbOnOff_CaratteristicaValvola, "cmbOnOff_CaratteristicaValvola")
        Me.cmbOnOff_CaratteristicaValvola.Name = "cmbOnOff_CaratteristicaValvola"
        Me.cmbOnOff_CaratteristicaValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'Panel_Modulante
        '
        Me.Panel_Modulante.Controls.Add(Me.PictureBox_Modulante_PotenzaPer)
        Me.Panel_Modulante.Controls.Add(Me.cmbModulante_CaratteristicaValvola)
        Me.Panel_Modulante.Controls.Add(Me.lblScelta2)
        Me.Panel_Modulante.Controls.Add(Me.cmbModulante_PotenzaPer)
        Me.Panel_Modulante.Controls.Add(Me.lblScelta1)
        resources.ApplyResources(Me.Panel_Modulante, "Panel_Modulante")
        Me.Panel_Modulante.Name = "Panel_Modulante"
        '
        'PictureBox_Modulante_PotenzaPer
        '
        Me.PictureBox_Modulante_PotenzaPer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox_Modulante_PotenzaPer.Image = My.Resources.Resources._023_Tip_16x16_72
        resources.ApplyResources(Me.PictureBox_Modulante_PotenzaPer, "PictureBox_Modulante_PotenzaPer")
        Me.PictureBox_Modulante_PotenzaPer.Name = "PictureBox_Modulante_PotenzaPer"
        Me.PictureBox_Modulante_PotenzaPer.TabStop = False
        '
        'cmbModulante_CaratteristicaValvola
        '
        Me.cmbModulante_CaratteristicaValvola.DisplayMember = "Text"
        Me.cmbModulante_CaratteristicaValvola.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbModulante_CaratteristicaValvola.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModulante_CaratteristicaValvola.ForeColor = System.Drawing.Color.Black
        Me.cmbModulante_CaratteristicaValvola.FormattingEnabled = True
        resources.ApplyResources(Me.cmbModulante_CaratteristicaValvola, "cmbModulante_CaratteristicaValvola")
        Me.cmbModulante_CaratteristicaValvola.Name = "cmbModulante_CaratteristicaValvola"
        Me.cmbModulante_CaratteristicaValvola.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblScelta2
        '
        resources.ApplyResources(Me.lblScelta2, "lblScelta2")
        Me.lblScelta2.BackColor = System.Drawing.Color.Transparent
        Me.lblScelta2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScelta2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScelta2.Name = "lblScelta2"
        '
        'cmbModulante_PotenzaPer
        '
        Me.cmbModulante_PotenzaPer.DisplayMember = "Text"
        Me.cmbModulante_PotenzaPer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbModulante_PotenzaPer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModulante_PotenzaPer.ForeColor = System.Drawing.Color.Black
        Me.cmbModulante_PotenzaPer.FormattingEnabled = True
        resources.ApplyResources(Me.cmbModulante_PotenzaPer, "cmbModulante_PotenzaPer")
        Me.cmbModulante_PotenzaPer.Name = "cmbModulante_PotenzaPer"
        Me.cmbModulante_PotenzaPer.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'lblScelta1
        '
        resources.ApplyResources(Me.lblScelta1, "lblScelta1")
        Me.lblScelta1.BackColor = System.Drawing.Color.Transparent
        Me.lblScelta1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScelta1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScelta1.Name = "lblScelta1"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmbRegolazione)
        Me.Panel8.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'cmbRegolazione
        '
        Me.cmbRegolazione.DisplayMember = "Text"
        Me.cmbRegolazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRegolazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegolazione.ForeColor = System.Drawing.Color.Black
        Me.cmbRegolazione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbRegolazione, "cmbRegolazione")
        Me.cmbRegolazione.Name = "cmbRegolazione"
        Me.cmbRegolazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'chkConValvolaTermostatica
        '
        resources.ApplyResources(Me.chkConValvolaTermostatica, "chkConValvolaTermostatica")
        Me.chkConValvolaTermostatica.Name = "chkConValvolaTermostatica"
        Me.chkConValvolaTermostatica.UseVisualStyleBackColor = True
        '
        'chkSenzaRegolazione
        '
        resources.ApplyResources(Me.chkSenzaRegolazione, "chkSenzaRegolazione")
        Me.chkSenzaRegolazione.Name = "chkSenzaRegolazione"
        Me.chkSenzaRegolazione.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'ExpandablePanel1
        '
        resources.ApplyResources(Me.ExpandablePanel1, "ExpandablePanel1")
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanel1.Controls.Add(Me.Panel4)
        Me.ExpandablePanel1.Controls.Add(Me.Panel2)
        Me.ExpandablePanel1.Controls.Add(Me.PanelPortataMassica)
        Me.ExpandablePanel1.Controls.Add(Me.Panel1)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.txt_T_ritorno)
        Me.Panel2.Controls.Add(Me.Label203)
        Me.Panel2.Controls.Add(Me.Label562)
        Me.Panel2.Controls.Add(Me.Label100)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbGrandezzaRiferimento)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txt_T_mandata)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtNome)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ExpandablePanel2
        '
        resources.ApplyResources(Me.ExpandablePanel2, "ExpandablePanel2")
        Me.ExpandablePanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanel2.Controls.Add(Me.Panel6)
        Me.ExpandablePanel2.Controls.Add(Me.Panel5)
        Me.ExpandablePanel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel2.HideControlsWhenCollapsed = True
        Me.ExpandablePanel2.Name = "ExpandablePanel2"
        Me.ExpandablePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel2.Style.GradientAngle = 90
        Me.ExpandablePanel2.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel2.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel2.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel2.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel2.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel2.TitleStyle.GradientAngle = 90
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.chkAuto)
        Me.Panel5.Controls.Add(Me.Label64)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.LinkLabel1)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label66)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.txtEsponentiCurva)
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.txtPortataMassicaProgetto)
        Me.Panel5.Controls.Add(Me.txtB)
        Me.Panel5.Controls.Add(Me.Label31)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Label61)
        Me.Panel5.Controls.Add(Me.Label71)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.lblPotenzaRiferimento)
        Me.Panel5.Controls.Add(Me.txtPt)
        Me.Panel5.Controls.Add(Me.Label62)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.txtFi_primo_des)
        Me.Panel5.Controls.Add(Me.txtDeltaTetaRef)
        Me.Panel5.Controls.Add(Me.lblCoeffMoltiplicatore)
        Me.Panel5.Controls.Add(Me.lblUMCoeffMoltiplicatore)
        Me.Panel5.Controls.Add(Me.txtCoefficienteMoltiplicatore)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label63)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.lbl_UMPotenzaRiferimento)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.txtFi_des)
        Me.Panel5.Controls.Add(Me.Label24)
        Me.Panel5.Controls.Add(Me.LinkLabelSuggerisci)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'chkAuto
        '
        resources.ApplyResources(Me.chkAuto, "chkAuto")
        Me.chkAuto.Checked = True
        Me.chkAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'ExpandablePanel3
        '
        resources.ApplyResources(Me.ExpandablePanel3, "ExpandablePanel3")
        Me.ExpandablePanel3.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ExpandablePanel3.Controls.Add(Me.PanelConRegolazione)
        Me.ExpandablePanel3.Controls.Add(Me.Panel7)
        Me.ExpandablePanel3.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel3.HideControlsWhenCollapsed = True
        Me.ExpandablePanel3.Name = "ExpandablePanel3"
        Me.ExpandablePanel3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel3.Style.GradientAngle = 90
        Me.ExpandablePanel3.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel3.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel3.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel3.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel3.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel3.TitleStyle.GradientAngle = 90
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.chkSenzaRegolazione)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.ExpandablePanel3)
        Me.Panel3.Controls.Add(Me.ExpandablePanel2)
        Me.Panel3.Controls.Add(Me.ExpandablePanel1)
        Me.Panel3.Name = "Panel3"
        '
        'frmTerminaliEmissione_2013
        '
        Me.AcceptButton = Me.cmdRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdAnnulla
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdRegistra)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTerminaliEmissione_2013"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPortataMassica.ResumeLayout(False)
        Me.PanelPortataMassica.PerformLayout()
        CType(Me.PictureBoxTerminale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelConRegolazione.ResumeLayout(False)
        Me.PanelConRegolazione.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel_OnOff.ResumeLayout(False)
        Me.Panel_OnOff.PerformLayout()
        Me.Panel_Modulante.ResumeLayout(False)
        Me.Panel_Modulante.PerformLayout()
        CType(Me.PictureBox_Modulante_PotenzaPer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandablePanel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ExpandablePanel3.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdAnnulla As System.Windows.Forms.Button
    Public WithEvents cmdRegistra As System.Windows.Forms.Button
    Friend WithEvents SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents SuperToolTip2 As Syncfusion.Windows.Forms.Tools.SuperToolTip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabelSuggerisci As System.Windows.Forms.LinkLabel
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents lbl_UMPotenzaRiferimento As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtDeltaTetaRef As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtPt As RensaTra.Controlli.LogicalTextBox
    Public WithEvents lblPotenzaRiferimento As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label63 As System.Windows.Forms.Label
    Public WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents lblUMCoeffMoltiplicatore As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents txtFi_des As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents txtCoefficienteMoltiplicatore As RensaTra.Controlli.LogicalTextBox
    Public WithEvents lblCoeffMoltiplicatore As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtB As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label66 As System.Windows.Forms.Label
    Public WithEvents txtEsponentiCurva As RensaTra.Controlli.LogicalTextBox
    Public WithEvents txtFi_primo_des As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label71 As System.Windows.Forms.Label
    Public WithEvents Label62 As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Public WithEvents txt_T_mandata As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label99 As System.Windows.Forms.Label
    Public WithEvents txtPortataMassicaRiferimento As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbGrandezzaRiferimento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txt_T_ritorno As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents PanelPortataMassica As System.Windows.Forms.Panel
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label562 As System.Windows.Forms.Label
    Public WithEvents Label203 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Panel_OnOff As System.Windows.Forms.Panel
    Friend WithEvents cmbOnOff_CircuitoByPass As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbOnOff_CaratteristicaValvola As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel_Modulante As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Modulante_PotenzaPer As System.Windows.Forms.PictureBox
    Friend WithEvents cmbModulante_CaratteristicaValvola As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblScelta2 As System.Windows.Forms.Label
    Friend WithEvents cmbModulante_PotenzaPer As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblScelta1 As System.Windows.Forms.Label
    Friend WithEvents chkConValvolaTermostatica As System.Windows.Forms.CheckBox
    Friend WithEvents cmbRegolazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSenzaRegolazione As System.Windows.Forms.CheckBox
    Friend WithEvents PanelConRegolazione As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxTerminale As System.Windows.Forms.PictureBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents txtPortataMassicaProgetto As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ExpandablePanel3 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel2 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
End Class
