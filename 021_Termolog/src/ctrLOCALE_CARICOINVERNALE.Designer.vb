<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLOCALE_CARICOINVERNALE
    Inherits UserControl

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLOCALE_CARICOINVERNALE))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tipVentMeccanica = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.RadioVentNaturale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioVentMeccanica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelNaturale = New System.Windows.Forms.Panel()
        Me.txtNMin = New RensaTra.Controlli.LogicalHighlighted()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelMeccanica = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtVprimo_ex = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtTetaSu = New RensaTra.Controlli.LogicalTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtVprimo_su = New RensaTra.Controlli.LogicalTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tipn50 = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipEpsilon = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipInfiltrazione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEpsilon = New RensaTra.Controlli.LogicalTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbHLocaleSopraTerreno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbApertureEsposte = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbGradiTenutaAria = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txte = New RensaTra.Controlli.LogicalTextBox()
        Me.txtn50 = New RensaTra.Controlli.LogicalTextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblPortateAria = New System.Windows.Forms.Label()
        Me.gridAltrePortateAria = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblAvvisoPortateAria = New System.Windows.Forms.Label()
        Me.cmbTipologia = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTProgetto_H = New RensaTra.Controlli.LogicalTextBox()
        Me._Label1_22 = New System.Windows.Forms.Label()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me.PanelLocali = New System.Windows.Forms.Panel()
        Me.PanelCaricoInvernale = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.tipVentMeccanica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNaturale.SuspendLayout()
        Me.PanelMeccanica.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.tipn50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipEpsilon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipInfiltrazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.gridAltrePortateAria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLocali.SuspendLayout()
        Me.PanelCaricoInvernale.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.PanelCaricoInvernale.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tipVentMeccanica)
        Me.TabPage1.Controls.Add(Me.RadioVentNaturale)
        Me.TabPage1.Controls.Add(Me.RadioVentMeccanica)
        Me.TabPage1.Controls.Add(Me.PanelNaturale)
        Me.TabPage1.Controls.Add(Me.PanelMeccanica)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tipVentMeccanica
        '
        Me.tipVentMeccanica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipVentMeccanica.Image = My.Resources.Resources.help_16
        resources.ApplyResources(Me.tipVentMeccanica, "tipVentMeccanica")
        Me.tipVentMeccanica.Name = "tipVentMeccanica"
        Me.tipVentMeccanica.TabStop = False
        '
        'RadioVentNaturale
        '
        resources.ApplyResources(Me.RadioVentNaturale, "RadioVentNaturale")
        '
        '
        '
        Me.RadioVentNaturale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioVentNaturale.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioVentNaturale.Checked = True
        Me.RadioVentNaturale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioVentNaturale.CheckValue = "Y"
        Me.RadioVentNaturale.Name = "RadioVentNaturale"
        Me.RadioVentNaturale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioVentMeccanica
        '
        resources.ApplyResources(Me.RadioVentMeccanica, "RadioVentMeccanica")
        '
        '
        '
        Me.RadioVentMeccanica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioVentMeccanica.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioVentMeccanica.Name = "RadioVentMeccanica"
        Me.RadioVentMeccanica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelNaturale
        '
        Me.PanelNaturale.Controls.Add(Me.txtNMin)
        Me.PanelNaturale.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.PanelNaturale, "PanelNaturale")
        Me.PanelNaturale.Name = "PanelNaturale"
        '
        'txtNMin
        '
        Me.txtNMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtNMin.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtNMin, "txtNMin")
        Me.txtNMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNMin.Highlighted = False
        Me.txtNMin.Name = "txtNMin"
        Me.txtNMin.TipDistanza = 5
        Me.txtNMin.TipVisibile = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Name = "Label12"
        '
        'PanelMeccanica
        '
        Me.PanelMeccanica.Controls.Add(Me.Label27)
        Me.PanelMeccanica.Controls.Add(Me.Label20)
        Me.PanelMeccanica.Controls.Add(Me.txtVprimo_ex)
        Me.PanelMeccanica.Controls.Add(Me.Label28)
        Me.PanelMeccanica.Controls.Add(Me.Label29)
        Me.PanelMeccanica.Controls.Add(Me.Label26)
        Me.PanelMeccanica.Controls.Add(Me.txtTetaSu)
        Me.PanelMeccanica.Controls.Add(Me.Label23)
        Me.PanelMeccanica.Controls.Add(Me.Label24)
        Me.PanelMeccanica.Controls.Add(Me.Label25)
        Me.PanelMeccanica.Controls.Add(Me.txtVprimo_su)
        Me.PanelMeccanica.Controls.Add(Me.Label21)
        Me.PanelMeccanica.Controls.Add(Me.Label22)
        resources.ApplyResources(Me.PanelMeccanica, "PanelMeccanica")
        Me.PanelMeccanica.Name = "PanelMeccanica"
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
        'txtVprimo_ex
        '
        Me.txtVprimo_ex.AcceptsReturn = True
        Me.txtVprimo_ex.BackColor = System.Drawing.SystemColors.Window
        Me.txtVprimo_ex.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVprimo_ex.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtVprimo_ex, "txtVprimo_ex")
        Me.txtVprimo_ex.Name = "txtVprimo_ex"
        Me.txtVprimo_ex.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtVprimo_ex.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtVprimo_ex.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVprimo_ex.ValoreMaxValidazione = 0.0R
        Me.txtVprimo_ex.ValoreMinValidazione = 0.0R
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Name = "Label29"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Name = "Label26"
        '
        'txtTetaSu
        '
        Me.txtTetaSu.AcceptsReturn = True
        Me.txtTetaSu.BackColor = System.Drawing.SystemColors.Window
        Me.txtTetaSu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTetaSu.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTetaSu, "txtTetaSu")
        Me.txtTetaSu.Name = "txtTetaSu"
        Me.txtTetaSu.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtTetaSu.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtTetaSu.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTetaSu.ValoreMaxValidazione = 0.0R
        Me.txtTetaSu.ValoreMinValidazione = 0.0R
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Name = "Label23"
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
        'txtVprimo_su
        '
        Me.txtVprimo_su.AcceptsReturn = True
        Me.txtVprimo_su.BackColor = System.Drawing.SystemColors.Window
        Me.txtVprimo_su.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVprimo_su.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtVprimo_su, "txtVprimo_su")
        Me.txtVprimo_su.Name = "txtVprimo_su"
        Me.txtVprimo_su.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtVprimo_su.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtVprimo_su.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtVprimo_su.ValoreMaxValidazione = 0.0R
        Me.txtVprimo_su.ValoreMinValidazione = 0.0R
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Name = "Label22"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.tipn50)
        Me.TabPage2.Controls.Add(Me.tipEpsilon)
        Me.TabPage2.Controls.Add(Me.tipInfiltrazione)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtEpsilon)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.cmbHLocaleSopraTerreno)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.cmbApertureEsposte)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.cmbGradiTenutaAria)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.txte)
        Me.TabPage2.Controls.Add(Me.txtn50)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label36)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tipn50
        '
        Me.tipn50.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipn50, "tipn50")
        Me.tipn50.Name = "tipn50"
        Me.tipn50.TabStop = False
        '
        'tipEpsilon
        '
        Me.tipEpsilon.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipEpsilon, "tipEpsilon")
        Me.tipEpsilon.Name = "tipEpsilon"
        Me.tipEpsilon.TabStop = False
        '
        'tipInfiltrazione
        '
        Me.tipInfiltrazione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipInfiltrazione, "tipInfiltrazione")
        Me.tipInfiltrazione.Name = "tipInfiltrazione"
        Me.tipInfiltrazione.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'txtEpsilon
        '
        Me.txtEpsilon.AcceptsReturn = True
        Me.txtEpsilon.BackColor = System.Drawing.SystemColors.Window
        Me.txtEpsilon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEpsilon.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtEpsilon, "txtEpsilon")
        Me.txtEpsilon.Name = "txtEpsilon"
        Me.txtEpsilon.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtEpsilon.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtEpsilon.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtEpsilon.ValoreMaxValidazione = 0.0R
        Me.txtEpsilon.ValoreMinValidazione = 0.0R
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Name = "Label17"
        '
        'cmbHLocaleSopraTerreno
        '
        Me.cmbHLocaleSopraTerreno.DisplayMember = "Text"
        Me.cmbHLocaleSopraTerreno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbHLocaleSopraTerreno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHLocaleSopraTerreno.ForeColor = System.Drawing.Color.Black
        Me.cmbHLocaleSopraTerreno.FormattingEnabled = True
        resources.ApplyResources(Me.cmbHLocaleSopraTerreno, "cmbHLocaleSopraTerreno")
        Me.cmbHLocaleSopraTerreno.Name = "cmbHLocaleSopraTerreno"
        Me.cmbHLocaleSopraTerreno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Name = "Label18"
        '
        'cmbApertureEsposte
        '
        Me.cmbApertureEsposte.DisplayMember = "Text"
        Me.cmbApertureEsposte.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbApertureEsposte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApertureEsposte.ForeColor = System.Drawing.Color.Black
        Me.cmbApertureEsposte.FormattingEnabled = True
        resources.ApplyResources(Me.cmbApertureEsposte, "cmbApertureEsposte")
        Me.cmbApertureEsposte.Name = "cmbApertureEsposte"
        Me.cmbApertureEsposte.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Name = "Label7"
        '
        'cmbGradiTenutaAria
        '
        Me.cmbGradiTenutaAria.DisplayMember = "Text"
        Me.cmbGradiTenutaAria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGradiTenutaAria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGradiTenutaAria.ForeColor = System.Drawing.Color.Black
        Me.cmbGradiTenutaAria.FormattingEnabled = True
        resources.ApplyResources(Me.cmbGradiTenutaAria, "cmbGradiTenutaAria")
        Me.cmbGradiTenutaAria.Name = "cmbGradiTenutaAria"
        Me.cmbGradiTenutaAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'txte
        '
        Me.txte.AcceptsReturn = True
        Me.txte.BackColor = System.Drawing.SystemColors.Window
        Me.txte.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txte.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txte, "txte")
        Me.txte.Name = "txte"
        Me.txte.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txte.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txte.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txte.ValoreMaxValidazione = 0.0R
        Me.txte.ValoreMinValidazione = 0.0R
        '
        'txtn50
        '
        Me.txtn50.AcceptsReturn = True
        Me.txtn50.BackColor = System.Drawing.SystemColors.Window
        Me.txtn50.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtn50.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtn50, "txtn50")
        Me.txtn50.Name = "txtn50"
        Me.txtn50.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtn50.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtn50.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtn50.ValoreMaxValidazione = 0.0R
        Me.txtn50.ValoreMinValidazione = 0.0R
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Name = "Label37"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Name = "Label14"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Name = "Label10"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Name = "Label36"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblPortateAria)
        Me.TabPage3.Controls.Add(Me.gridAltrePortateAria)
        Me.TabPage3.Controls.Add(Me.lblAvvisoPortateAria)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblPortateAria
        '
        resources.ApplyResources(Me.lblPortateAria, "lblPortateAria")
        Me.lblPortateAria.BackColor = System.Drawing.Color.Transparent
        Me.lblPortateAria.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPortateAria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPortateAria.Name = "lblPortateAria"
        '
        'gridAltrePortateAria
        '
        Me.gridAltrePortateAria.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.None
        Me.gridAltrePortateAria.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridAltrePortateAria.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridAltrePortateAria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gridAltrePortateAria.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridAltrePortateAria.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDataSource) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.OleDropTarget) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridAltrePortateAria.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard
        Me.gridAltrePortateAria.DefaultRowHeight = 18
        Me.gridAltrePortateAria.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Down
        Me.gridAltrePortateAria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridAltrePortateAria.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        resources.ApplyResources(Me.gridAltrePortateAria, "gridAltrePortateAria")
        Me.gridAltrePortateAria.Name = "gridAltrePortateAria"
        Me.gridAltrePortateAria.OptimizeInsertRemoveCells = True
        Me.gridAltrePortateAria.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridAltrePortateAria.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridAltrePortateAria.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridAltrePortateAria.SmartSizeBox = False
        Me.gridAltrePortateAria.ThemeName = "Office2007Silver"
        Me.gridAltrePortateAria.ThemesEnabled = True
        '
        'lblAvvisoPortateAria
        '
        resources.ApplyResources(Me.lblAvvisoPortateAria, "lblAvvisoPortateAria")
        Me.lblAvvisoPortateAria.Name = "lblAvvisoPortateAria"
        '
        'cmbTipologia
        '
        Me.cmbTipologia.DisplayMember = "Text"
        Me.cmbTipologia.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipologia.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipologia, "cmbTipologia")
        Me.cmbTipologia.Name = "cmbTipologia"
        Me.cmbTipologia.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Name = "Label11"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Name = "Label78"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Name = "Label34"
        '
        'txtTProgetto_H
        '
        Me.txtTProgetto_H.AcceptsReturn = True
        Me.txtTProgetto_H.BackColor = System.Drawing.SystemColors.Window
        Me.txtTProgetto_H.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTProgetto_H.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtTProgetto_H, "txtTProgetto_H")
        Me.txtTProgetto_H.Name = "txtTProgetto_H"
        Me.txtTProgetto_H.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Testo
        Me.txtTProgetto_H.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Standard
        Me.txtTProgetto_H.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtTProgetto_H.ValoreMaxValidazione = 0.0R
        Me.txtTProgetto_H.ValoreMinValidazione = 0.0R
        '
        '_Label1_22
        '
        resources.ApplyResources(Me._Label1_22, "_Label1_22")
        Me._Label1_22.BackColor = System.Drawing.Color.Transparent
        Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_22.Name = "_Label1_22"
        '
        '_Label1_5
        '
        resources.ApplyResources(Me._Label1_5, "_Label1_5")
        Me._Label1_5.BackColor = System.Drawing.Color.Transparent
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_5.Name = "_Label1_5"
        '
        'PanelLocali
        '
        Me.PanelLocali.Controls.Add(Me.txtTProgetto_H)
        Me.PanelLocali.Controls.Add(Me.Label78)
        Me.PanelLocali.Controls.Add(Me.Label34)
        Me.PanelLocali.Controls.Add(Me._Label1_22)
        Me.PanelLocali.Controls.Add(Me._Label1_5)
        resources.ApplyResources(Me.PanelLocali, "PanelLocali")
        Me.PanelLocali.Name = "PanelLocali"
        '
        'PanelCaricoInvernale
        '
        resources.ApplyResources(Me.PanelCaricoInvernale, "PanelCaricoInvernale")
        Me.PanelCaricoInvernale.Controls.Add(Me.TabControl1, 0, 1)
        Me.PanelCaricoInvernale.Controls.Add(Me.cmbTipologia, 1, 0)
        Me.PanelCaricoInvernale.Controls.Add(Me.PanelLocali, 2, 0)
        Me.PanelCaricoInvernale.Controls.Add(Me.Label11, 0, 0)
        Me.PanelCaricoInvernale.Name = "PanelCaricoInvernale"
        '
        'ctrLOCALE_CARICOINVERNALE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelCaricoInvernale)
        Me.Name = "ctrLOCALE_CARICOINVERNALE"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.tipVentMeccanica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNaturale.ResumeLayout(False)
        Me.PanelNaturale.PerformLayout()
        Me.PanelMeccanica.ResumeLayout(False)
        Me.PanelMeccanica.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.tipn50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipEpsilon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipInfiltrazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.gridAltrePortateAria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLocali.ResumeLayout(False)
        Me.PanelLocali.PerformLayout()
        Me.PanelCaricoInvernale.ResumeLayout(False)
        Me.PanelCaricoInvernale.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents Label78 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents txtTProgetto_H As RensaTra.Controlli.LogicalTextBox
    Public WithEvents _Label1_22 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Friend WithEvents cmbHLocaleSopraTerreno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbApertureEsposte As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbGradiTenutaAria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtn50 As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txte As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents RadioVentMeccanica As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents txtEpsilon As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents RadioVentNaturale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelNaturale As System.Windows.Forms.Panel
    Public WithEvents txtNMin As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelMeccanica As System.Windows.Forms.Panel
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtVprimo_ex As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents txtTetaSu As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents txtVprimo_su As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cmbTipologia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLocali As System.Windows.Forms.Panel
    Friend WithEvents gridAltrePortateAria As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents lblPortateAria As System.Windows.Forms.Label
    Friend WithEvents lblAvvisoPortateAria As System.Windows.Forms.Label
    Friend WithEvents tipVentMeccanica As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipInfiltrazione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents PanelCaricoInvernale As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tipn50 As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipEpsilon As RensaTra.Controlli.LogicalTipBox
End Class
