<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSI_Nuovo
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSI_Nuovo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblPrioritaRamificazioni = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel_Aeraulico = New System.Windows.Forms.Panel()
        Me.tipDistribuzione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipMistoAriaAcqua = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtAeraulico_TemperaturaImmissioneAria = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioAeraulico_Analitico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioAeraulico_Semplificato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkAeraulico_SoddisfaServizioVentilazione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAeraulico_MistoAriaAcqua = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIdronico_ConRicircolo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioIdronico_Tabellare = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioIdronico_Dettagliato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel_Idronico = New System.Windows.Forms.Panel()
        Me.lblDistribuzioneTab = New System.Windows.Forms.Label()
        Me.tipDistribuzioneTab = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipAnalitico = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.RadioIdronicoH_Tabellare_piu_Dettagliato = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRipartizione = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioIdronico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioAria = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioDiretto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbTipoSI = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAttivaSI = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tipCodice = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipSI = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.tipRipartizione = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_Polivalente = New System.Windows.Forms.Panel()
        Me.cmbTipologiaPolivalente = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTipologiaPolivalente = New System.Windows.Forms.Label()
        Me.TipPolivalente = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkPolivalente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel_Aeraulico.SuspendLayout()
        CType(Me.tipDistribuzione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipMistoAriaAcqua, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAeraulico_TemperaturaImmissioneAria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Idronico.SuspendLayout()
        CType(Me.tipDistribuzioneTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipAnalitico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipCodice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipSI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipRipartizione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel_Polivalente.SuspendLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'lblPrioritaRamificazioni
        '
        resources.ApplyResources(Me.lblPrioritaRamificazioni, "lblPrioritaRamificazioni")
        Me.lblPrioritaRamificazioni.Name = "lblPrioritaRamificazioni"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel_Aeraulico
        '
        resources.ApplyResources(Me.Panel_Aeraulico, "Panel_Aeraulico")
        Me.Panel_Aeraulico.Controls.Add(Me.tipDistribuzione)
        Me.Panel_Aeraulico.Controls.Add(Me.tipMistoAriaAcqua)
        Me.Panel_Aeraulico.Controls.Add(Me.txtAeraulico_TemperaturaImmissioneAria)
        Me.Panel_Aeraulico.Controls.Add(Me.Label6)
        Me.Panel_Aeraulico.Controls.Add(Me.RadioAeraulico_Analitico)
        Me.Panel_Aeraulico.Controls.Add(Me.RadioAeraulico_Semplificato)
        Me.Panel_Aeraulico.Controls.Add(Me.chkAeraulico_SoddisfaServizioVentilazione)
        Me.Panel_Aeraulico.Controls.Add(Me.Label5)
        Me.Panel_Aeraulico.Controls.Add(Me.Label4)
        Me.Panel_Aeraulico.Controls.Add(Me.chkAeraulico_MistoAriaAcqua)
        Me.Panel_Aeraulico.Name = "Panel_Aeraulico"
        '
        'tipDistribuzione
        '
        Me.tipDistribuzione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipDistribuzione, "tipDistribuzione")
        Me.tipDistribuzione.Name = "tipDistribuzione"
        Me.tipDistribuzione.TabStop = False
        '
        'tipMistoAriaAcqua
        '
        Me.tipMistoAriaAcqua.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipMistoAriaAcqua, "tipMistoAriaAcqua")
        Me.tipMistoAriaAcqua.Name = "tipMistoAriaAcqua"
        Me.tipMistoAriaAcqua.TabStop = False
        '
        'txtAeraulico_TemperaturaImmissioneAria
        '
        Me.txtAeraulico_TemperaturaImmissioneAria.DecimalPlaces = 1
        resources.ApplyResources(Me.txtAeraulico_TemperaturaImmissioneAria, "txtAeraulico_TemperaturaImmissioneAria")
        Me.txtAeraulico_TemperaturaImmissioneAria.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.txtAeraulico_TemperaturaImmissioneAria.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtAeraulico_TemperaturaImmissioneAria.Name = "txtAeraulico_TemperaturaImmissioneAria"
        Me.txtAeraulico_TemperaturaImmissioneAria.Value = New Decimal(New Integer() {26, 0, 0, 0})
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'RadioAeraulico_Analitico
        '
        resources.ApplyResources(Me.RadioAeraulico_Analitico, "RadioAeraulico_Analitico")
        Me.RadioAeraulico_Analitico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioAeraulico_Analitico.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioAeraulico_Analitico.Name = "RadioAeraulico_Analitico"
        Me.RadioAeraulico_Analitico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioAeraulico_Semplificato
        '
        resources.ApplyResources(Me.RadioAeraulico_Semplificato, "RadioAeraulico_Semplificato")
        Me.RadioAeraulico_Semplificato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioAeraulico_Semplificato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioAeraulico_Semplificato.Name = "RadioAeraulico_Semplificato"
        Me.RadioAeraulico_Semplificato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkAeraulico_SoddisfaServizioVentilazione
        '
        resources.ApplyResources(Me.chkAeraulico_SoddisfaServizioVentilazione, "chkAeraulico_SoddisfaServizioVentilazione")
        Me.chkAeraulico_SoddisfaServizioVentilazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAeraulico_SoddisfaServizioVentilazione.Name = "chkAeraulico_SoddisfaServizioVentilazione"
        Me.chkAeraulico_SoddisfaServizioVentilazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'chkAeraulico_MistoAriaAcqua
        '
        resources.ApplyResources(Me.chkAeraulico_MistoAriaAcqua, "chkAeraulico_MistoAriaAcqua")
        Me.chkAeraulico_MistoAriaAcqua.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAeraulico_MistoAriaAcqua.Name = "chkAeraulico_MistoAriaAcqua"
        Me.chkAeraulico_MistoAriaAcqua.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkIdronico_ConRicircolo
        '
        resources.ApplyResources(Me.chkIdronico_ConRicircolo, "chkIdronico_ConRicircolo")
        Me.chkIdronico_ConRicircolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIdronico_ConRicircolo.Name = "chkIdronico_ConRicircolo"
        Me.chkIdronico_ConRicircolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioIdronico_Tabellare
        '
        resources.ApplyResources(Me.RadioIdronico_Tabellare, "RadioIdronico_Tabellare")
        Me.RadioIdronico_Tabellare.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIdronico_Tabellare.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioIdronico_Tabellare.Name = "RadioIdronico_Tabellare"
        Me.RadioIdronico_Tabellare.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioIdronico_Dettagliato
        '
        resources.ApplyResources(Me.RadioIdronico_Dettagliato, "RadioIdronico_Dettagliato")
        Me.RadioIdronico_Dettagliato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIdronico_Dettagliato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioIdronico_Dettagliato.Name = "RadioIdronico_Dettagliato"
        Me.RadioIdronico_Dettagliato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Panel_Idronico
        '
        resources.ApplyResources(Me.Panel_Idronico, "Panel_Idronico")
        Me.Panel_Idronico.Controls.Add(Me.lblDistribuzioneTab)
        Me.Panel_Idronico.Controls.Add(Me.tipDistribuzioneTab)
        Me.Panel_Idronico.Controls.Add(Me.tipAnalitico)
        Me.Panel_Idronico.Controls.Add(Me.Label3)
        Me.Panel_Idronico.Controls.Add(Me.RadioIdronico_Dettagliato)
        Me.Panel_Idronico.Controls.Add(Me.RadioIdronico_Tabellare)
        Me.Panel_Idronico.Controls.Add(Me.chkIdronico_ConRicircolo)
        Me.Panel_Idronico.Controls.Add(Me.RadioIdronicoH_Tabellare_piu_Dettagliato)
        Me.Panel_Idronico.Name = "Panel_Idronico"
        '
        'lblDistribuzioneTab
        '
        resources.ApplyResources(Me.lblDistribuzioneTab, "lblDistribuzioneTab")
        Me.lblDistribuzioneTab.Name = "lblDistribuzioneTab"
        '
        'tipDistribuzioneTab
        '
        Me.tipDistribuzioneTab.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipDistribuzioneTab, "tipDistribuzioneTab")
        Me.tipDistribuzioneTab.Name = "tipDistribuzioneTab"
        Me.tipDistribuzioneTab.TabStop = False
        '
        'tipAnalitico
        '
        Me.tipAnalitico.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipAnalitico, "tipAnalitico")
        Me.tipAnalitico.Name = "tipAnalitico"
        Me.tipAnalitico.TabStop = False
        '
        'RadioIdronicoH_Tabellare_piu_Dettagliato
        '
        resources.ApplyResources(Me.RadioIdronicoH_Tabellare_piu_Dettagliato, "RadioIdronicoH_Tabellare_piu_Dettagliato")
        Me.RadioIdronicoH_Tabellare_piu_Dettagliato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIdronicoH_Tabellare_piu_Dettagliato.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.RadioIdronicoH_Tabellare_piu_Dettagliato.Name = "RadioIdronicoH_Tabellare_piu_Dettagliato"
        Me.RadioIdronicoH_Tabellare_piu_Dettagliato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'chkRipartizione
        '
        resources.ApplyResources(Me.chkRipartizione, "chkRipartizione")
        Me.chkRipartizione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRipartizione.Name = "chkRipartizione"
        Me.chkRipartizione.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioIdronico
        '
        Me.RadioIdronico.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.RadioIdronico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioIdronico.BackgroundStyle.PaddingBottom = 15
        Me.RadioIdronico.BackgroundStyle.PaddingLeft = 15
        Me.RadioIdronico.BackgroundStyle.PaddingRight = 15
        Me.RadioIdronico.BackgroundStyle.PaddingTop = 15
        Me.RadioIdronico.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.RadioIdronico, "RadioIdronico")
        Me.RadioIdronico.Name = "RadioIdronico"
        Me.RadioIdronico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioAria
        '
        Me.RadioAria.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.RadioAria.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioAria.BackgroundStyle.PaddingBottom = 15
        Me.RadioAria.BackgroundStyle.PaddingLeft = 15
        Me.RadioAria.BackgroundStyle.PaddingRight = 15
        Me.RadioAria.BackgroundStyle.PaddingTop = 15
        Me.RadioAria.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.RadioAria, "RadioAria")
        Me.RadioAria.Name = "RadioAria"
        Me.RadioAria.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'RadioDiretto
        '
        Me.RadioDiretto.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.RadioDiretto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RadioDiretto.BackgroundStyle.PaddingBottom = 15
        Me.RadioDiretto.BackgroundStyle.PaddingLeft = 15
        Me.RadioDiretto.BackgroundStyle.PaddingRight = 15
        Me.RadioDiretto.BackgroundStyle.PaddingTop = 15
        Me.RadioDiretto.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        resources.ApplyResources(Me.RadioDiretto, "RadioDiretto")
        Me.RadioDiretto.Name = "RadioDiretto"
        Me.RadioDiretto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'cmbTipoSI
        '
        Me.cmbTipoSI.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoSI, "cmbTipoSI")
        Me.cmbTipoSI.Name = "cmbTipoSI"
        '
        'ToolTip1
        '
        '
        'chkAttivaSI
        '
        resources.ApplyResources(Me.chkAttivaSI, "chkAttivaSI")
        Me.chkAttivaSI.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAttivaSI.Name = "chkAttivaSI"
        Me.chkAttivaSI.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'tipCodice
        '
        Me.tipCodice.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipCodice, "tipCodice")
        Me.tipCodice.Name = "tipCodice"
        Me.tipCodice.TabStop = False
        '
        'tipSI
        '
        Me.tipSI.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipSI, "tipSI")
        Me.tipSI.Name = "tipSI"
        Me.tipSI.TabStop = False
        '
        'tipRipartizione
        '
        Me.tipRipartizione.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.tipRipartizione, "tipRipartizione")
        Me.tipRipartizione.Name = "tipRipartizione"
        Me.tipRipartizione.TabStop = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioIdronico)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioAria)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioDiretto)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Polivalente, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Idronico, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel_Aeraulico, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'Panel_Polivalente
        '
        resources.ApplyResources(Me.Panel_Polivalente, "Panel_Polivalente")
        Me.Panel_Polivalente.Controls.Add(Me.cmbTipologiaPolivalente)
        Me.Panel_Polivalente.Controls.Add(Me.lblTipologiaPolivalente)
        Me.Panel_Polivalente.Controls.Add(Me.TipPolivalente)
        Me.Panel_Polivalente.Controls.Add(Me.Label7)
        Me.Panel_Polivalente.Controls.Add(Me.chkPolivalente)
        Me.Panel_Polivalente.Name = "Panel_Polivalente"
        '
        'cmbTipologiaPolivalente
        '
        Me.cmbTipologiaPolivalente.DisplayMember = "Text"
        Me.cmbTipologiaPolivalente.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipologiaPolivalente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipologiaPolivalente, "cmbTipologiaPolivalente")
        Me.cmbTipologiaPolivalente.ForeColor = System.Drawing.Color.Black
        Me.cmbTipologiaPolivalente.FormattingEnabled = True
        Me.cmbTipologiaPolivalente.Name = "cmbTipologiaPolivalente"
        Me.cmbTipologiaPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'lblTipologiaPolivalente
        '
        resources.ApplyResources(Me.lblTipologiaPolivalente, "lblTipologiaPolivalente")
        Me.lblTipologiaPolivalente.Name = "lblTipologiaPolivalente"
        '
        'TipPolivalente
        '
        Me.TipPolivalente.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipPolivalente, "TipPolivalente")
        Me.TipPolivalente.Name = "TipPolivalente"
        Me.TipPolivalente.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkPolivalente
        '
        resources.ApplyResources(Me.chkPolivalente, "chkPolivalente")
        Me.chkPolivalente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPolivalente.FocusCuesEnabled = False
        Me.chkPolivalente.Name = "chkPolivalente"
        Me.chkPolivalente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        '
        'frmSI_Nuovo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.tipRipartizione)
        Me.Controls.Add(Me.chkRipartizione)
        Me.Controls.Add(Me.tipSI)
        Me.Controls.Add(Me.tipCodice)
        Me.Controls.Add(Me.chkAttivaSI)
        Me.Controls.Add(Me.cmbTipoSI)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPrioritaRamificazioni)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSI_Nuovo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel_Aeraulico.ResumeLayout(False)
        Me.Panel_Aeraulico.PerformLayout()
        CType(Me.tipDistribuzione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipMistoAriaAcqua, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAeraulico_TemperaturaImmissioneAria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Idronico.ResumeLayout(False)
        Me.Panel_Idronico.PerformLayout()
        CType(Me.tipDistribuzioneTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipAnalitico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipCodice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipRipartizione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel_Polivalente.ResumeLayout(False)
        Me.Panel_Polivalente.PerformLayout()
        CType(Me.TipPolivalente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblPrioritaRamificazioni As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtCodice As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel_Aeraulico As System.Windows.Forms.Panel
    Friend WithEvents chkAeraulico_MistoAriaAcqua As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIdronico_ConRicircolo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioIdronico_Tabellare As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioIdronico_Dettagliato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel_Idronico As System.Windows.Forms.Panel
    Friend WithEvents RadioIdronicoH_Tabellare_piu_Dettagliato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkAeraulico_SoddisfaServizioVentilazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioAeraulico_Analitico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioAeraulico_Semplificato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkRipartizione As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioIdronico As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioAria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioDiretto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoSI As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAttivaSI As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtAeraulico_TemperaturaImmissioneAria As System.Windows.Forms.NumericUpDown
    Friend WithEvents tipCodice As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipSI As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipMistoAriaAcqua As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipDistribuzione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipAnalitico As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipRipartizione As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents tipDistribuzioneTab As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents lblDistribuzioneTab As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Panel_Polivalente As System.Windows.Forms.Panel
    Friend WithEvents cmbTipologiaPolivalente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTipologiaPolivalente As System.Windows.Forms.Label
    Friend WithEvents TipPolivalente As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents Label7 As Label
    Friend WithEvents chkPolivalente As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
