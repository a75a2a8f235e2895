Imports Termolog.Archivi.Elementi.Generatore


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Categoria_Funzionamento_Generatore
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Categoria_Funzionamento_Generatore))
        Me.RadioEnergiaElettrica = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioTeleriscaldamento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioCogenerazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioPompaAssorbimentoFuocoDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioPompaCompressioneVapore = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioBiomassa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioGasCombustibileFossile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioAlternato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioContemporaneo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelCategoria = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblUMTetaCutOff = New System.Windows.Forms.Label()
        Me.lblBackup = New System.Windows.Forms.Label()
        Me.lblTetaCutOff = New System.Windows.Forms.Label()
        Me.txtTetaCutOff = New System.Windows.Forms.NumericUpDown()
        Me.pnlGasCombustibileFossile = New System.Windows.Forms.Panel()
        Me.lblGasCombustibileFossile = New System.Windows.Forms.Label()
        Me.cmbGasCombustibileFossile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlIbrido = New System.Windows.Forms.Panel()
        Me.lblIbrido = New System.Windows.Forms.Label()
        Me.pnlBiomassa = New System.Windows.Forms.Panel()
        Me.lblBiomassa = New System.Windows.Forms.Label()
        Me.cmbBiomassa = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlPDC2 = New System.Windows.Forms.Panel()
        Me.lblPDC2 = New System.Windows.Forms.Label()
        Me.cmbPDC2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlPDC1 = New System.Windows.Forms.Panel()
        Me.lblPDC1 = New System.Windows.Forms.Label()
        Me.cmbPDC1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pnlCogenerazione = New System.Windows.Forms.Panel()
        Me.cmbCogeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblCogenerazione = New System.Windows.Forms.Label()
        Me.pnlEnergiaElettrica = New System.Windows.Forms.Panel()
        Me.cmbGenElettrico = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblEnergiaElettrica = New System.Windows.Forms.Label()
        Me.pnlTeleriscaldamento = New System.Windows.Forms.Panel()
        Me.cmbTelerisc = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTeleriscaldamento = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnFiltro = New DevComponents.DotNetBar.ButtonX()
        Me.Slider1 = New DevComponents.DotNetBar.Controls.RangeSlider()
        Me.btnArchivio = New DevComponents.DotNetBar.ButtonX()
        Me.chkPreferiti = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblTipoAltro = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblTipoPdc = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTipoComb = New System.Windows.Forms.Label()
        Me.cmbMetodo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblMetodo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.cmbPriorita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtAnnoInstallazione = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkIbrido = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbBackup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelFunzionamento = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorkerGeneratori = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelCategoria.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.txtTetaCutOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGasCombustibileFossile.SuspendLayout()
        Me.pnlIbrido.SuspendLayout()
        Me.pnlBiomassa.SuspendLayout()
        Me.pnlPDC2.SuspendLayout()
        Me.pnlPDC1.SuspendLayout()
        Me.pnlCogenerazione.SuspendLayout()
        Me.pnlEnergiaElettrica.SuspendLayout()
        Me.pnlTeleriscaldamento.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFunzionamento.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioEnergiaElettrica
        '
        resources.ApplyResources(Me.RadioEnergiaElettrica, "RadioEnergiaElettrica")
        '
        '
        '
        Me.RadioEnergiaElettrica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioEnergiaElettrica.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioEnergiaElettrica.Name = "RadioEnergiaElettrica"
        Me.RadioEnergiaElettrica.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioTeleriscaldamento
        '
        resources.ApplyResources(Me.RadioTeleriscaldamento, "RadioTeleriscaldamento")
        '
        '
        '
        Me.RadioTeleriscaldamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioTeleriscaldamento.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioTeleriscaldamento.Name = "RadioTeleriscaldamento"
        Me.RadioTeleriscaldamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioCogenerazione
        '
        resources.ApplyResources(Me.RadioCogenerazione, "RadioCogenerazione")
        '
        '
        '
        Me.RadioCogenerazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioCogenerazione.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioCogenerazione.Name = "RadioCogenerazione"
        Me.RadioCogenerazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioPompaAssorbimentoFuocoDiretto
        '
        resources.ApplyResources(Me.RadioPompaAssorbimentoFuocoDiretto, "RadioPompaAssorbimentoFuocoDiretto")
        '
        '
        '
        Me.RadioPompaAssorbimentoFuocoDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaAssorbimentoFuocoDiretto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaAssorbimentoFuocoDiretto.Name = "RadioPompaAssorbimentoFuocoDiretto"
        Me.RadioPompaAssorbimentoFuocoDiretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioPompaCompressioneVapore
        '
        resources.ApplyResources(Me.RadioPompaCompressioneVapore, "RadioPompaCompressioneVapore")
        '
        '
        '
        Me.RadioPompaCompressioneVapore.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioPompaCompressioneVapore.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioPompaCompressioneVapore.Name = "RadioPompaCompressioneVapore"
        Me.RadioPompaCompressioneVapore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioBiomassa
        '
        resources.ApplyResources(Me.RadioBiomassa, "RadioBiomassa")
        '
        '
        '
        Me.RadioBiomassa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioBiomassa.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioBiomassa.Name = "RadioBiomassa"
        Me.RadioBiomassa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioGasCombustibileFossile
        '
        resources.ApplyResources(Me.RadioGasCombustibileFossile, "RadioGasCombustibileFossile")
        '
        '
        '
        Me.RadioGasCombustibileFossile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioGasCombustibileFossile.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioGasCombustibileFossile.Checked = True
        Me.RadioGasCombustibileFossile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioGasCombustibileFossile.CheckValue = "Y"
        Me.RadioGasCombustibileFossile.Name = "RadioGasCombustibileFossile"
        Me.RadioGasCombustibileFossile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioAlternato
        '
        resources.ApplyResources(Me.RadioAlternato, "RadioAlternato")
        '
        '
        '
        Me.RadioAlternato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioAlternato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioAlternato.Checked = True
        Me.RadioAlternato.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioAlternato.CheckValue = "Y"
        Me.RadioAlternato.Name = "RadioAlternato"
        Me.RadioAlternato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'RadioContemporaneo
        '
        resources.ApplyResources(Me.RadioContemporaneo, "RadioContemporaneo")
        '
        '
        '
        Me.RadioContemporaneo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioContemporaneo.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioContemporaneo.Name = "RadioContemporaneo"
        Me.RadioContemporaneo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'PanelCategoria
        '
        resources.ApplyResources(Me.PanelCategoria, "PanelCategoria")
        Me.PanelCategoria.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelCategoria.Name = "PanelCategoria"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblUMTetaCutOff, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.lblBackup, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTetaCutOff, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTetaCutOff, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlGasCombustibileFossile, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlIbrido, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlBiomassa, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlPDC2, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlPDC1, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlCogenerazione, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlEnergiaElettrica, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.pnlTeleriscaldamento, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel6, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioGasCombustibileFossile, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioEnergiaElettrica, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioBiomassa, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioCogenerazione, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioPompaCompressioneVapore, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioTeleriscaldamento, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioPompaAssorbimentoFuocoDiretto, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbMetodo, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMetodo, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.NumericUpDown1, 1, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPriorita, 2, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.txtAnnoInstallazione, 1, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 17)
        Me.TableLayoutPanel2.Controls.Add(Me.chkIbrido, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbBackup, 1, 10)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'lblUMTetaCutOff
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblUMTetaCutOff, 2)
        resources.ApplyResources(Me.lblUMTetaCutOff, "lblUMTetaCutOff")
        Me.lblUMTetaCutOff.ForeColor = System.Drawing.Color.Black
        Me.lblUMTetaCutOff.Name = "lblUMTetaCutOff"
        '
        'lblBackup
        '
        resources.ApplyResources(Me.lblBackup, "lblBackup")
        Me.lblBackup.Name = "lblBackup"
        '
        'lblTetaCutOff
        '
        resources.ApplyResources(Me.lblTetaCutOff, "lblTetaCutOff")
        Me.lblTetaCutOff.Name = "lblTetaCutOff"
        '
        'txtTetaCutOff
        '
        resources.ApplyResources(Me.txtTetaCutOff, "txtTetaCutOff")
        Me.txtTetaCutOff.DecimalPlaces = 1
        Me.txtTetaCutOff.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTetaCutOff.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtTetaCutOff.Name = "txtTetaCutOff"
        Me.txtTetaCutOff.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'pnlGasCombustibileFossile
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlGasCombustibileFossile, 3)
        Me.pnlGasCombustibileFossile.Controls.Add(Me.lblGasCombustibileFossile)
        Me.pnlGasCombustibileFossile.Controls.Add(Me.cmbGasCombustibileFossile)
        resources.ApplyResources(Me.pnlGasCombustibileFossile, "pnlGasCombustibileFossile")
        Me.pnlGasCombustibileFossile.Name = "pnlGasCombustibileFossile"
        '
        'lblGasCombustibileFossile
        '
        resources.ApplyResources(Me.lblGasCombustibileFossile, "lblGasCombustibileFossile")
        Me.lblGasCombustibileFossile.ForeColor = System.Drawing.Color.Black
        Me.lblGasCombustibileFossile.Name = "lblGasCombustibileFossile"
        '
        'cmbGasCombustibileFossile
        '
        Me.cmbGasCombustibileFossile.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGasCombustibileFossile, "cmbGasCombustibileFossile")
        Me.cmbGasCombustibileFossile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGasCombustibileFossile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGasCombustibileFossile.ForeColor = System.Drawing.Color.Black
        Me.cmbGasCombustibileFossile.FormattingEnabled = True
        Me.cmbGasCombustibileFossile.Name = "cmbGasCombustibileFossile"
        Me.cmbGasCombustibileFossile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlIbrido
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlIbrido, 3)
        Me.pnlIbrido.Controls.Add(Me.lblIbrido)
        resources.ApplyResources(Me.pnlIbrido, "pnlIbrido")
        Me.pnlIbrido.Name = "pnlIbrido"
        '
        'lblIbrido
        '
        resources.ApplyResources(Me.lblIbrido, "lblIbrido")
        Me.lblIbrido.ForeColor = System.Drawing.Color.Black
        Me.lblIbrido.Name = "lblIbrido"
        '
        'pnlBiomassa
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlBiomassa, 3)
        Me.pnlBiomassa.Controls.Add(Me.lblBiomassa)
        Me.pnlBiomassa.Controls.Add(Me.cmbBiomassa)
        resources.ApplyResources(Me.pnlBiomassa, "pnlBiomassa")
        Me.pnlBiomassa.Name = "pnlBiomassa"
        '
        'lblBiomassa
        '
        resources.ApplyResources(Me.lblBiomassa, "lblBiomassa")
        Me.lblBiomassa.ForeColor = System.Drawing.Color.Black
        Me.lblBiomassa.Name = "lblBiomassa"
        '
        'cmbBiomassa
        '
        Me.cmbBiomassa.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbBiomassa, "cmbBiomassa")
        Me.cmbBiomassa.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBiomassa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBiomassa.ForeColor = System.Drawing.Color.Black
        Me.cmbBiomassa.FormattingEnabled = True
        Me.cmbBiomassa.Name = "cmbBiomassa"
        Me.cmbBiomassa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlPDC2
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlPDC2, 3)
        Me.pnlPDC2.Controls.Add(Me.lblPDC2)
        Me.pnlPDC2.Controls.Add(Me.cmbPDC2)
        resources.ApplyResources(Me.pnlPDC2, "pnlPDC2")
        Me.pnlPDC2.Name = "pnlPDC2"
        '
        'lblPDC2
        '
        resources.ApplyResources(Me.lblPDC2, "lblPDC2")
        Me.lblPDC2.ForeColor = System.Drawing.Color.Black
        Me.lblPDC2.Name = "lblPDC2"
        '
        'cmbPDC2
        '
        Me.cmbPDC2.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPDC2, "cmbPDC2")
        Me.cmbPDC2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC2.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC2.FormattingEnabled = True
        Me.cmbPDC2.Name = "cmbPDC2"
        Me.cmbPDC2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlPDC1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlPDC1, 3)
        Me.pnlPDC1.Controls.Add(Me.lblPDC1)
        Me.pnlPDC1.Controls.Add(Me.cmbPDC1)
        resources.ApplyResources(Me.pnlPDC1, "pnlPDC1")
        Me.pnlPDC1.Name = "pnlPDC1"
        '
        'lblPDC1
        '
        resources.ApplyResources(Me.lblPDC1, "lblPDC1")
        Me.lblPDC1.ForeColor = System.Drawing.Color.Black
        Me.lblPDC1.Name = "lblPDC1"
        '
        'cmbPDC1
        '
        Me.cmbPDC1.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbPDC1, "cmbPDC1")
        Me.cmbPDC1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPDC1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDC1.ForeColor = System.Drawing.Color.Black
        Me.cmbPDC1.FormattingEnabled = True
        Me.cmbPDC1.Name = "cmbPDC1"
        Me.cmbPDC1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'pnlCogenerazione
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlCogenerazione, 3)
        Me.pnlCogenerazione.Controls.Add(Me.cmbCogeneratore)
        Me.pnlCogenerazione.Controls.Add(Me.lblCogenerazione)
        resources.ApplyResources(Me.pnlCogenerazione, "pnlCogenerazione")
        Me.pnlCogenerazione.Name = "pnlCogenerazione"
        '
        'cmbCogeneratore
        '
        Me.cmbCogeneratore.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbCogeneratore, "cmbCogeneratore")
        Me.cmbCogeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCogeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCogeneratore.FormattingEnabled = True
        Me.cmbCogeneratore.Name = "cmbCogeneratore"
        Me.cmbCogeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblCogenerazione
        '
        resources.ApplyResources(Me.lblCogenerazione, "lblCogenerazione")
        Me.lblCogenerazione.ForeColor = System.Drawing.Color.Black
        Me.lblCogenerazione.Name = "lblCogenerazione"
        '
        'pnlEnergiaElettrica
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlEnergiaElettrica, 3)
        Me.pnlEnergiaElettrica.Controls.Add(Me.cmbGenElettrico)
        Me.pnlEnergiaElettrica.Controls.Add(Me.lblEnergiaElettrica)
        resources.ApplyResources(Me.pnlEnergiaElettrica, "pnlEnergiaElettrica")
        Me.pnlEnergiaElettrica.Name = "pnlEnergiaElettrica"
        '
        'cmbGenElettrico
        '
        Me.cmbGenElettrico.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbGenElettrico, "cmbGenElettrico")
        Me.cmbGenElettrico.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbGenElettrico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenElettrico.FormattingEnabled = True
        Me.cmbGenElettrico.Name = "cmbGenElettrico"
        Me.cmbGenElettrico.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblEnergiaElettrica
        '
        resources.ApplyResources(Me.lblEnergiaElettrica, "lblEnergiaElettrica")
        Me.lblEnergiaElettrica.ForeColor = System.Drawing.Color.Black
        Me.lblEnergiaElettrica.Name = "lblEnergiaElettrica"
        '
        'pnlTeleriscaldamento
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.pnlTeleriscaldamento, 3)
        Me.pnlTeleriscaldamento.Controls.Add(Me.cmbTelerisc)
        Me.pnlTeleriscaldamento.Controls.Add(Me.lblTeleriscaldamento)
        resources.ApplyResources(Me.pnlTeleriscaldamento, "pnlTeleriscaldamento")
        Me.pnlTeleriscaldamento.Name = "pnlTeleriscaldamento"
        '
        'cmbTelerisc
        '
        Me.cmbTelerisc.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbTelerisc, "cmbTelerisc")
        Me.cmbTelerisc.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTelerisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTelerisc.ForeColor = System.Drawing.Color.Black
        Me.cmbTelerisc.FormattingEnabled = True
        Me.cmbTelerisc.Name = "cmbTelerisc"
        Me.cmbTelerisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTeleriscaldamento
        '
        resources.ApplyResources(Me.lblTeleriscaldamento, "lblTeleriscaldamento")
        Me.lblTeleriscaldamento.ForeColor = System.Drawing.Color.Black
        Me.lblTeleriscaldamento.Name = "lblTeleriscaldamento"
        '
        'Panel7
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel7, 3)
        Me.Panel7.Controls.Add(Me.btnFiltro)
        Me.Panel7.Controls.Add(Me.Slider1)
        Me.Panel7.Controls.Add(Me.btnArchivio)
        Me.Panel7.Controls.Add(Me.chkPreferiti)
        Me.Panel7.Controls.Add(Me.lblFiltro)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'btnFiltro
        '
        Me.btnFiltro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFiltro.AutoCheckOnClick = True
        Me.btnFiltro.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnFiltro.FocusCuesEnabled = False
        Me.btnFiltro.Image = My.Resources.Resources.funnel
        resources.ApplyResources(Me.btnFiltro, "btnFiltro")
        Me.btnFiltro.Name = "btnFiltro"
        Me.btnFiltro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnFiltro, resources.GetString("btnFiltro.ToolTip"))
        '
        'Slider1
        '
        resources.ApplyResources(Me.Slider1, "Slider1")
        '
        '
        '
        Me.Slider1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Slider1.FocusCuesEnabled = False
        Me.Slider1.Maximum = 1000
        Me.Slider1.MinimumAbsoluteRange = 50
        Me.Slider1.Name = "Slider1"
        Me.Slider1.RangeLineHeight = 2
        Me.Slider1.RangeValueColor = System.Drawing.Color.Red
        Me.Slider1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Slider1.TicksPosition = DevComponents.DotNetBar.eTicksPosition.BottomLeft
        Me.Slider1.TicksStep = 50
        Me.Slider1.Value = New DevComponents.DotNetBar.RangeValue(0, 1000)
        '
        'btnArchivio
        '
        Me.btnArchivio.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnArchivio.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnArchivio.FocusCuesEnabled = False
        Me.btnArchivio.Image = My.Resources.Resources.generatori_16
        resources.ApplyResources(Me.btnArchivio, "btnArchivio")
        Me.btnArchivio.Name = "btnArchivio"
        Me.btnArchivio.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.btnArchivio, resources.GetString("btnArchivio.ToolTip"))
        '
        'chkPreferiti
        '
        '
        '
        '
        Me.chkPreferiti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreferiti.CheckBoxImageChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.chkPreferiti.CheckBoxImageUnChecked = My.Resources.Resources.FavoriteStar_16x16
        Me.chkPreferiti.FocusCuesEnabled = False
        resources.ApplyResources(Me.chkPreferiti, "chkPreferiti")
        Me.chkPreferiti.Name = "chkPreferiti"
        Me.chkPreferiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkPreferiti, resources.GetString("chkPreferiti.ToolTip"))
        '
        'lblFiltro
        '
        resources.ApplyResources(Me.lblFiltro, "lblFiltro")
        Me.lblFiltro.ForeColor = System.Drawing.Color.Black
        Me.lblFiltro.Name = "lblFiltro"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel6, 4)
        Me.Panel6.Controls.Add(Me.lblTipoAltro)
        Me.Panel6.Name = "Panel6"
        '
        'lblTipoAltro
        '
        resources.ApplyResources(Me.lblTipoAltro, "lblTipoAltro")
        Me.lblTipoAltro.ForeColor = System.Drawing.Color.Gray
        Me.lblTipoAltro.Name = "lblTipoAltro"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel5, 4)
        Me.Panel5.Controls.Add(Me.lblTipoPdc)
        Me.Panel5.Name = "Panel5"
        '
        'lblTipoPdc
        '
        resources.ApplyResources(Me.lblTipoPdc, "lblTipoPdc")
        Me.lblTipoPdc.ForeColor = System.Drawing.Color.Gray
        Me.lblTipoPdc.Name = "lblTipoPdc"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 4)
        Me.Panel1.Controls.Add(Me.lblTipoComb)
        Me.Panel1.Name = "Panel1"
        '
        'lblTipoComb
        '
        resources.ApplyResources(Me.lblTipoComb, "lblTipoComb")
        Me.lblTipoComb.ForeColor = System.Drawing.Color.Gray
        Me.lblTipoComb.Name = "lblTipoComb"
        '
        'cmbMetodo
        '
        resources.ApplyResources(Me.cmbMetodo, "cmbMetodo")
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbMetodo, 4)
        Me.cmbMetodo.DisplayMember = "Text"
        Me.cmbMetodo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMetodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetodo.ForeColor = System.Drawing.Color.Black
        Me.cmbMetodo.FormattingEnabled = True
        Me.cmbMetodo.Name = "cmbMetodo"
        Me.cmbMetodo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblMetodo
        '
        resources.ApplyResources(Me.lblMetodo, "lblMetodo")
        Me.lblMetodo.Name = "lblMetodo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbPriorita
        '
        resources.ApplyResources(Me.cmbPriorita, "cmbPriorita")
        Me.cmbPriorita.DisplayMember = "Text"
        Me.cmbPriorita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPriorita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriorita.ForeColor = System.Drawing.Color.Black
        Me.cmbPriorita.FormattingEnabled = True
        Me.cmbPriorita.Name = "cmbPriorita"
        Me.cmbPriorita.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtAnnoInstallazione
        '
        resources.ApplyResources(Me.txtAnnoInstallazione, "txtAnnoInstallazione")
        Me.txtAnnoInstallazione.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.txtAnnoInstallazione.Minimum = New Decimal(New Integer() {1920, 0, 0, 0})
        Me.txtAnnoInstallazione.Name = "txtAnnoInstallazione"
        Me.txtAnnoInstallazione.Value = New Decimal(New Integer() {2016, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'chkIbrido
        '
        resources.ApplyResources(Me.chkIbrido, "chkIbrido")
        '
        '
        '
        Me.chkIbrido.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIbrido.Name = "chkIbrido"
        Me.chkIbrido.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbBackup
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cmbBackup, 4)
        Me.cmbBackup.DisplayMember = "Text"
        resources.ApplyResources(Me.cmbBackup, "cmbBackup")
        Me.cmbBackup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBackup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBackup.ForeColor = System.Drawing.Color.Black
        Me.cmbBackup.FormattingEnabled = True
        Me.cmbBackup.Name = "cmbBackup"
        Me.cmbBackup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'PanelFunzionamento
        '
        Me.PanelFunzionamento.Controls.Add(Me.Label2)
        Me.PanelFunzionamento.Controls.Add(Me.RadioAlternato)
        Me.PanelFunzionamento.Controls.Add(Me.RadioContemporaneo)
        resources.ApplyResources(Me.PanelFunzionamento, "PanelFunzionamento")
        Me.PanelFunzionamento.Name = "PanelFunzionamento"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'BackgroundWorkerGeneratori
        '
        '
        'frm_Categoria_Funzionamento_Generatore
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.PanelCategoria)
        Me.Controls.Add(Me.PanelFunzionamento)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Categoria_Funzionamento_Generatore"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelCategoria.ResumeLayout(False)
        Me.PanelCategoria.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.txtTetaCutOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGasCombustibileFossile.ResumeLayout(False)
        Me.pnlIbrido.ResumeLayout(False)
        Me.pnlBiomassa.ResumeLayout(False)
        Me.pnlPDC2.ResumeLayout(False)
        Me.pnlPDC1.ResumeLayout(False)
        Me.pnlCogenerazione.ResumeLayout(False)
        Me.pnlEnergiaElettrica.ResumeLayout(False)
        Me.pnlTeleriscaldamento.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnnoInstallazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFunzionamento.ResumeLayout(False)
        Me.PanelFunzionamento.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioPompaAssorbimentoFuocoDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioPompaCompressioneVapore As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioBiomassa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioGasCombustibileFossile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioEnergiaElettrica As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioTeleriscaldamento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioCogenerazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioAlternato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioContemporaneo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PanelCategoria As System.Windows.Forms.Panel
    Friend WithEvents PanelFunzionamento As System.Windows.Forms.Panel
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Private WithEvents cmbBiomassa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbPDC2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbPDC1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbGasCombustibileFossile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtAnnoInstallazione As System.Windows.Forms.NumericUpDown
    Private WithEvents cmbPriorita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents cmbMetodo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblMetodo As System.Windows.Forms.Label
    Friend WithEvents chkPreferiti As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTipoComb As System.Windows.Forms.Label
    Friend WithEvents lblTipoPdc As System.Windows.Forms.Label
    Friend WithEvents lblTipoAltro As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorkerGeneratori As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnFiltro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnArchivio As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Slider1 As DevComponents.DotNetBar.Controls.RangeSlider
    Friend WithEvents pnlTeleriscaldamento As System.Windows.Forms.Panel
    Friend WithEvents lblTeleriscaldamento As System.Windows.Forms.Label
    Friend WithEvents pnlBiomassa As System.Windows.Forms.Panel
    Friend WithEvents lblBiomassa As System.Windows.Forms.Label
    Friend WithEvents pnlCogenerazione As System.Windows.Forms.Panel
    Friend WithEvents lblCogenerazione As System.Windows.Forms.Label
    Friend WithEvents pnlEnergiaElettrica As System.Windows.Forms.Panel
    Friend WithEvents lblEnergiaElettrica As System.Windows.Forms.Label
    Friend WithEvents pnlPDC2 As System.Windows.Forms.Panel
    Friend WithEvents lblPDC2 As System.Windows.Forms.Label
    Friend WithEvents pnlPDC1 As System.Windows.Forms.Panel
    Friend WithEvents lblPDC1 As System.Windows.Forms.Label
    Friend WithEvents pnlIbrido As System.Windows.Forms.Panel
    Friend WithEvents lblIbrido As System.Windows.Forms.Label
    Friend WithEvents chkIbrido As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pnlGasCombustibileFossile As System.Windows.Forms.Panel
    Friend WithEvents lblGasCombustibileFossile As System.Windows.Forms.Label
    Friend WithEvents txtTetaCutOff As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents lblTetaCutOff As System.Windows.Forms.Label
    Friend WithEvents lblUMTetaCutOff As System.Windows.Forms.Label
    Private WithEvents cmbBackup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTelerisc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbGenElettrico As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCogeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
