<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Norma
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOpaca_Norma))
        Me.ExpandablePanelTrasmittanza = New System.Windows.Forms.Panel()
        Me.PanelCip = New System.Windows.Forms.Panel()
        Me.txtCip = New RensaTra.Controlli.LogicalTextBox()
        Me.lblCip = New System.Windows.Forms.Label()
        Me.chkCip = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelIntervento = New System.Windows.Forms.Panel()
        Me.CmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.tipIntervento = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.lblisolamento = New System.Windows.Forms.Label()
        Me.chkIntervento = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel_ChkVerifiche = New System.Windows.Forms.Panel()
        Me.tipVerificheAuto = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.txtboxUprima = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelOrientamento = New System.Windows.Forms.Panel()
        Me.chkGlaserAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmbOrientamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelUprima = New System.Windows.Forms.Label()
        Me.chkVerificheAutomatiche = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTrasmittanza = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkSfasa = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkIgro = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.Panel_RelX = New System.Windows.Forms.Panel()
        Me.cmbComune = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbLimiti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbAnno = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbAmbienteEsterno = New System.Windows.Forms.ComboBox()
        Me.txtBtr_x = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExpandablePanelTrasmittanza.SuspendLayout()
        Me.PanelCip.SuspendLayout()
        Me.PanelIntervento.SuspendLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_ChkVerifiche.SuspendLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOrientamento.SuspendLayout()
        Me.Panel_RelX.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandablePanelTrasmittanza
        '
        Me.ExpandablePanelTrasmittanza.AutoSize = True
        Me.ExpandablePanelTrasmittanza.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelCip)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.PanelIntervento)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.Panel_ChkVerifiche)
        Me.ExpandablePanelTrasmittanza.Controls.Add(Me.Panel_RelX)
        Me.ExpandablePanelTrasmittanza.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelTrasmittanza.Location = New System.Drawing.Point(0, 0)
        Me.ExpandablePanelTrasmittanza.Name = "ExpandablePanelTrasmittanza"
        Me.ExpandablePanelTrasmittanza.Size = New System.Drawing.Size(707, 246)
        Me.ExpandablePanelTrasmittanza.TabIndex = 545
        '
        'PanelCip
        '
        Me.PanelCip.AutoSize = True
        Me.PanelCip.BackColor = System.Drawing.Color.White
        Me.PanelCip.Controls.Add(Me.txtCip)
        Me.PanelCip.Controls.Add(Me.lblCip)
        Me.PanelCip.Controls.Add(Me.chkCip)
        Me.PanelCip.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCip.Location = New System.Drawing.Point(0, 214)
        Me.PanelCip.Name = "PanelCip"
        Me.PanelCip.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelCip.Size = New System.Drawing.Size(707, 32)
        Me.PanelCip.TabIndex = 707
        '
        'txtCip
        '
        Me.txtCip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCip.Enabled = False
        Me.txtCip.Location = New System.Drawing.Point(459, 3)
        Me.txtCip.Name = "txtCip"
        Me.txtCip.Size = New System.Drawing.Size(68, 22)
        Me.txtCip.StileNumerico = RensaTra.Controlli.StileTestoNumerico.IntegerCustom
        Me.txtCip.TabIndex = 721
        Me.txtCip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCip.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.SemplicePari
        Me.txtCip.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.QualsiasiInputTesto
        Me.txtCip.ValoreMaxValidazione = 0.0R
        Me.txtCip.ValoreMinValidazione = 0.0R
        '
        'lblCip
        '
        Me.lblCip.AutoSize = True
        Me.lblCip.BackColor = System.Drawing.Color.White
        Me.lblCip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCip.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblCip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCip.Location = New System.Drawing.Point(336, 9)
        Me.lblCip.Name = "lblCip"
        Me.lblCip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCip.Size = New System.Drawing.Size(125, 13)
        Me.lblCip.TabIndex = 720
        Me.lblCip.Text = "Cip ante opera [kJ/m²K]"
        '
        'chkCip
        '
        Me.chkCip.AutoSize = True
        '
        '
        '
        Me.chkCip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCip.Location = New System.Drawing.Point(19, 6)
        Me.chkCip.Name = "chkCip"
        Me.chkCip.Size = New System.Drawing.Size(263, 17)
        Me.chkCip.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkCip.TabIndex = 19
        Me.chkCip.Text = "Verifica capacità termica areica int. periodica (Cip)"
        '
        'PanelIntervento
        '
        Me.PanelIntervento.AutoSize = True
        Me.PanelIntervento.BackColor = System.Drawing.Color.White
        Me.PanelIntervento.Controls.Add(Me.CmbIsolamento)
        Me.PanelIntervento.Controls.Add(Me.tipIntervento)
        Me.PanelIntervento.Controls.Add(Me.lblisolamento)
        Me.PanelIntervento.Controls.Add(Me.chkIntervento)
        Me.PanelIntervento.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelIntervento.Location = New System.Drawing.Point(0, 179)
        Me.PanelIntervento.Name = "PanelIntervento"
        Me.PanelIntervento.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.PanelIntervento.Size = New System.Drawing.Size(707, 35)
        Me.PanelIntervento.TabIndex = 706
        '
        'CmbIsolamento
        '
        Me.CmbIsolamento.DisplayMember = "Text"
        Me.CmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.CmbIsolamento.FormattingEnabled = True
        Me.CmbIsolamento.ItemHeight = 16
        Me.CmbIsolamento.Location = New System.Drawing.Point(361, 6)
        Me.CmbIsolamento.Name = "CmbIsolamento"
        Me.CmbIsolamento.Size = New System.Drawing.Size(165, 22)
        Me.CmbIsolamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CmbIsolamento.TabIndex = 32
        '
        'tipIntervento
        '
        Me.tipIntervento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipIntervento.Image = CType(resources.GetObject("tipIntervento.Image"), System.Drawing.Image)
        Me.tipIntervento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipIntervento.Location = New System.Drawing.Point(265, 9)
        Me.tipIntervento.Name = "tipIntervento"
        Me.tipIntervento.Size = New System.Drawing.Size(16, 16)
        Me.tipIntervento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipIntervento.TabIndex = 722
        Me.tipIntervento.TabStop = False
        '
        'lblisolamento
        '
        Me.lblisolamento.AutoSize = True
        Me.lblisolamento.BackColor = System.Drawing.Color.White
        Me.lblisolamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblisolamento.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblisolamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblisolamento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblisolamento.Location = New System.Drawing.Point(285, 8)
        Me.lblisolamento.Name = "lblisolamento"
        Me.lblisolamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblisolamento.Size = New System.Drawing.Size(77, 19)
        Me.lblisolamento.TabIndex = 726
        Me.lblisolamento.Text = "Isolamento"
        '
        'chkIntervento
        '
        Me.chkIntervento.AutoSize = True
        '
        '
        '
        Me.chkIntervento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIntervento.Location = New System.Drawing.Point(19, 8)
        Me.chkIntervento.Name = "chkIntervento"
        Me.chkIntervento.Size = New System.Drawing.Size(197, 17)
        Me.chkIntervento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIntervento.TabIndex = 31
        Me.chkIntervento.Text = "La struttura è oggetto di verifica H'T"
        '
        'Panel_ChkVerifiche
        '
        Me.Panel_ChkVerifiche.AutoSize = True
        Me.Panel_ChkVerifiche.BackColor = System.Drawing.Color.White
        Me.Panel_ChkVerifiche.Controls.Add(Me.tipVerificheAuto)
        Me.Panel_ChkVerifiche.Controls.Add(Me.txtboxUprima)
        Me.Panel_ChkVerifiche.Controls.Add(Me.PanelOrientamento)
        Me.Panel_ChkVerifiche.Controls.Add(Me.LabelUprima)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkVerificheAutomatiche)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkTrasmittanza)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkSfasa)
        Me.Panel_ChkVerifiche.Controls.Add(Me.chkIgro)
        Me.Panel_ChkVerifiche.Controls.Add(Me.LinkLabel7)
        Me.Panel_ChkVerifiche.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_ChkVerifiche.Location = New System.Drawing.Point(0, 66)
        Me.Panel_ChkVerifiche.Name = "Panel_ChkVerifiche"
        Me.Panel_ChkVerifiche.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel_ChkVerifiche.Size = New System.Drawing.Size(707, 113)
        Me.Panel_ChkVerifiche.TabIndex = 705
        '
        'tipVerificheAuto
        '
        Me.tipVerificheAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipVerificheAuto.Image = CType(resources.GetObject("tipVerificheAuto.Image"), System.Drawing.Image)
        Me.tipVerificheAuto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tipVerificheAuto.Location = New System.Drawing.Point(247, 10)
        Me.tipVerificheAuto.Name = "tipVerificheAuto"
        Me.tipVerificheAuto.Size = New System.Drawing.Size(16, 16)
        Me.tipVerificheAuto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipVerificheAuto.TabIndex = 721
        Me.tipVerificheAuto.TabStop = False
        '
        'txtboxUprima
        '
        Me.txtboxUprima.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtboxUprima.Border.Class = "TextBoxBorder"
        Me.txtboxUprima.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtboxUprima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtboxUprima.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtboxUprima.ForeColor = System.Drawing.Color.Black
        Me.txtboxUprima.Location = New System.Drawing.Point(466, 5)
        Me.txtboxUprima.MaxLength = 0
        Me.txtboxUprima.Name = "txtboxUprima"
        Me.txtboxUprima.Size = New System.Drawing.Size(60, 25)
        Me.txtboxUprima.TabIndex = 21
        Me.txtboxUprima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PanelOrientamento
        '
        Me.PanelOrientamento.Controls.Add(Me.chkGlaserAuto)
        Me.PanelOrientamento.Controls.Add(Me.cmbOrientamento)
        Me.PanelOrientamento.Controls.Add(Me.Label9)
        Me.PanelOrientamento.Location = New System.Drawing.Point(370, 30)
        Me.PanelOrientamento.Name = "PanelOrientamento"
        Me.PanelOrientamento.Size = New System.Drawing.Size(167, 63)
        Me.PanelOrientamento.TabIndex = 707
        '
        'chkGlaserAuto
        '
        Me.chkGlaserAuto.AutoSize = True
        '
        '
        '
        Me.chkGlaserAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkGlaserAuto.Location = New System.Drawing.Point(5, 36)
        Me.chkGlaserAuto.Name = "chkGlaserAuto"
        Me.chkGlaserAuto.Size = New System.Drawing.Size(146, 17)
        Me.chkGlaserAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkGlaserAuto.TabIndex = 27
        Me.chkGlaserAuto.Text = "Verifica termoigrometrica"
        Me.chkGlaserAuto.Visible = False
        '
        'cmbOrientamento
        '
        Me.cmbOrientamento.DisplayMember = "Text"
        Me.cmbOrientamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrientamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrientamento.ForeColor = System.Drawing.Color.Black
        Me.cmbOrientamento.FormattingEnabled = True
        Me.cmbOrientamento.ItemHeight = 16
        Me.cmbOrientamento.Location = New System.Drawing.Point(96, 6)
        Me.cmbOrientamento.Name = "cmbOrientamento"
        Me.cmbOrientamento.Size = New System.Drawing.Size(60, 22)
        Me.cmbOrientamento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbOrientamento.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(2, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Orientamento"
        '
        'LabelUprima
        '
        Me.LabelUprima.AutoSize = True
        Me.LabelUprima.BackColor = System.Drawing.Color.White
        Me.LabelUprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelUprima.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelUprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelUprima.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelUprima.Location = New System.Drawing.Point(300, 9)
        Me.LabelUprima.Name = "LabelUprima"
        Me.LabelUprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelUprima.Size = New System.Drawing.Size(149, 19)
        Me.LabelUprima.TabIndex = 717
        Me.LabelUprima.Text = "U prima dell'intervento"
        '
        'chkVerificheAutomatiche
        '
        Me.chkVerificheAutomatiche.AutoSize = True
        '
        '
        '
        Me.chkVerificheAutomatiche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkVerificheAutomatiche.Location = New System.Drawing.Point(20, 8)
        Me.chkVerificheAutomatiche.Name = "chkVerificheAutomatiche"
        Me.chkVerificheAutomatiche.Size = New System.Drawing.Size(181, 17)
        Me.chkVerificheAutomatiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkVerificheAutomatiche.TabIndex = 20
        Me.chkVerificheAutomatiche.Text = "Struttura da sottoporre a verifica"
        '
        'chkTrasmittanza
        '
        Me.chkTrasmittanza.AutoSize = True
        '
        '
        '
        Me.chkTrasmittanza.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTrasmittanza.Location = New System.Drawing.Point(19, 35)
        Me.chkTrasmittanza.Name = "chkTrasmittanza"
        Me.chkTrasmittanza.Size = New System.Drawing.Size(132, 17)
        Me.chkTrasmittanza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkTrasmittanza.TabIndex = 22
        Me.chkTrasmittanza.Text = "Verifica la trasmittanza"
        '
        'chkSfasa
        '
        Me.chkSfasa.AutoSize = True
        '
        '
        '
        Me.chkSfasa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSfasa.Location = New System.Drawing.Point(19, 62)
        Me.chkSfasa.Name = "chkSfasa"
        Me.chkSfasa.Size = New System.Drawing.Size(212, 17)
        Me.chkSfasa.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkSfasa.TabIndex = 24
        Me.chkSfasa.Text = "Verifica di sfasamento e massa frontale"
        '
        'chkIgro
        '
        Me.chkIgro.AutoSize = True
        '
        '
        '
        Me.chkIgro.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkIgro.Location = New System.Drawing.Point(19, 89)
        Me.chkIgro.Name = "chkIgro"
        Me.chkIgro.Size = New System.Drawing.Size(146, 17)
        Me.chkIgro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkIgro.TabIndex = 25
        Me.chkIgro.Text = "Verifica termoigrometrica"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel7.Location = New System.Drawing.Point(213, 89)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(117, 13)
        Me.LinkLabel7.TabIndex = 26
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "Cambia le condizioni "
        '
        'Panel_RelX
        '
        Me.Panel_RelX.AutoSize = True
        Me.Panel_RelX.BackColor = System.Drawing.Color.White
        Me.Panel_RelX.Controls.Add(Me.cmbComune)
        Me.Panel_RelX.Controls.Add(Me.cmbLimiti)
        Me.Panel_RelX.Controls.Add(Me.cmbAnno)
        Me.Panel_RelX.Controls.Add(Me.Label10)
        Me.Panel_RelX.Controls.Add(Me.Label11)
        Me.Panel_RelX.Controls.Add(Me.Label4)
        Me.Panel_RelX.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_RelX.Location = New System.Drawing.Point(0, 0)
        Me.Panel_RelX.Name = "Panel_RelX"
        Me.Panel_RelX.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel_RelX.Size = New System.Drawing.Size(707, 66)
        Me.Panel_RelX.TabIndex = 84
        '
        'cmbComune
        '
        Me.cmbComune.DisplayMember = "Text"
        Me.cmbComune.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComune.ForeColor = System.Drawing.Color.Black
        Me.cmbComune.FormattingEnabled = True
        Me.cmbComune.ItemHeight = 16
        Me.cmbComune.Location = New System.Drawing.Point(84, 3)
        Me.cmbComune.Name = "cmbComune"
        Me.cmbComune.Size = New System.Drawing.Size(322, 22)
        Me.cmbComune.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbComune.TabIndex = 28
        '
        'cmbLimiti
        '
        Me.cmbLimiti.DisplayMember = "Text"
        Me.cmbLimiti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbLimiti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLimiti.ForeColor = System.Drawing.Color.Black
        Me.cmbLimiti.FormattingEnabled = True
        Me.cmbLimiti.ItemHeight = 16
        Me.cmbLimiti.Location = New System.Drawing.Point(84, 37)
        Me.cmbLimiti.Name = "cmbLimiti"
        Me.cmbLimiti.Size = New System.Drawing.Size(442, 22)
        Me.cmbLimiti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbLimiti.TabIndex = 30
        '
        'cmbAnno
        '
        Me.cmbAnno.DisplayMember = "Text"
        Me.cmbAnno.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.ForeColor = System.Drawing.Color.Black
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.ItemHeight = 16
        Me.cmbAnno.Location = New System.Drawing.Point(455, 3)
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Size = New System.Drawing.Size(71, 22)
        Me.cmbAnno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbAnno.TabIndex = 29
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(15, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "Limiti"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(15, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Comune"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(412, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Anno"
        '
        'cmbAmbienteEsterno
        '
        Me.cmbAmbienteEsterno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienteEsterno.DropDownWidth = 500
        Me.cmbAmbienteEsterno.Enabled = False
        Me.cmbAmbienteEsterno.FormattingEnabled = True
        Me.cmbAmbienteEsterno.Items.AddRange(New Object() {"-No correction-", "Environment-with an outside wall", "Environment-without exterior doors or with at least two exterior walls", "Environment-with external doors and with at least two exterior walls", "Environment-with three exterior walls", "Basement or basement-no Windows or exterior doors", "Basement or basement-with Windows or exterior doors", "Attic-ventilation rate high without the cover with felt or roof boarding", "Attic-other non-insulated roof", "Attic-insulated roof", "Internal circulation areas (without external walls and air exchange rate < -1 0.5 h ^)", "Internal circulation areas freely ventilated (Projectship between s and v of the apertures of 0.005 m/m ² ³ > amb.)", "User value"})
        Me.cmbAmbienteEsterno.Location = New System.Drawing.Point(178, 272)
        Me.cmbAmbienteEsterno.Name = "cmbAmbienteEsterno"
        Me.cmbAmbienteEsterno.Size = New System.Drawing.Size(212, 21)
        Me.cmbAmbienteEsterno.TabIndex = 547
        Me.cmbAmbienteEsterno.Visible = False
        '
        'txtBtr_x
        '
        '
        '
        '
        Me.txtBtr_x.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBtr_x.Enabled = False
        Me.txtBtr_x.Location = New System.Drawing.Point(396, 272)
        Me.txtBtr_x.Name = "txtBtr_x"
        Me.txtBtr_x.Size = New System.Drawing.Size(68, 16)
        Me.txtBtr_x.TabIndex = 546
        Me.txtBtr_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBtr_x.Visible = False
        '
        'ctrOpaca_Norma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbAmbienteEsterno)
        Me.Controls.Add(Me.txtBtr_x)
        Me.Controls.Add(Me.ExpandablePanelTrasmittanza)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Norma"
        Me.Size = New System.Drawing.Size(707, 363)
        Me.ExpandablePanelTrasmittanza.ResumeLayout(False)
        Me.ExpandablePanelTrasmittanza.PerformLayout()
        Me.PanelCip.ResumeLayout(False)
        Me.PanelCip.PerformLayout()
        Me.PanelIntervento.ResumeLayout(False)
        Me.PanelIntervento.PerformLayout()
        CType(Me.tipIntervento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_ChkVerifiche.ResumeLayout(False)
        Me.Panel_ChkVerifiche.PerformLayout()
        CType(Me.tipVerificheAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOrientamento.ResumeLayout(False)
        Me.PanelOrientamento.PerformLayout()
        Me.Panel_RelX.ResumeLayout(False)
        Me.Panel_RelX.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ExpandablePanelTrasmittanza As System.Windows.Forms.Panel
    Friend WithEvents PanelCip As System.Windows.Forms.Panel
    Friend WithEvents txtCip As RensaTra.Controlli.LogicalTextBox
    Public WithEvents lblCip As System.Windows.Forms.Label
    Friend WithEvents chkCip As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelIntervento As System.Windows.Forms.Panel
    Friend WithEvents CmbIsolamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents tipIntervento As RensaTra.Controlli.LogicalTipBox
    Public WithEvents lblisolamento As System.Windows.Forms.Label
    Friend WithEvents chkIntervento As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel_ChkVerifiche As System.Windows.Forms.Panel
    Friend WithEvents tipVerificheAuto As RensaTra.Controlli.LogicalTipBox
    Friend WithEvents txtboxUprima As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelOrientamento As System.Windows.Forms.Panel
    Friend WithEvents chkGlaserAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbOrientamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents LabelUprima As System.Windows.Forms.Label
    Friend WithEvents chkVerificheAutomatiche As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkTrasmittanza As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkSfasa As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkIgro As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel_RelX As System.Windows.Forms.Panel
    Friend WithEvents cmbComune As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbLimiti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbAnno As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAmbienteEsterno As System.Windows.Forms.ComboBox
    Friend WithEvents txtBtr_x As DevComponents.DotNetBar.Controls.TextBoxX
End Class
