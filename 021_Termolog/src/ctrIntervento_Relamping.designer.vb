<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrIntervento_Relamping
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelRelamping = New System.Windows.Forms.Panel()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.PanelRelamping_Esterno = New System.Windows.Forms.TableLayoutPanel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtRelampingEsterno_EfficienzaDopo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmbRelampingEsterno_TipoSF = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRelampingEsterno_EfficienzaPrima = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbRelampingEsterno_TipoNew = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelRelamping_Interno = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbIll_TipoSistemaControlloPresenza = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbRelampingInterno_TipoSF = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbIll_TipoSistemaControlloLuceArtificiale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtRelampingInterno_EfficienzaPrima = New RensaTra.Controlli.LogicalTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtRelampingInterno_EfficienzaDopo = New RensaTra.Controlli.LogicalTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbRelampingInterno_TipoNew = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkRelampingEsterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRelampingInterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.PanelRelamping.SuspendLayout()
        Me.PanelRelamping_Esterno.SuspendLayout()
        Me.PanelRelamping_Interno.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelRelamping
        '
        Me.PanelRelamping.AutoSize = True
        Me.PanelRelamping.BackColor = System.Drawing.Color.White
        Me.PanelRelamping.Controls.Add(Me.LabelX8)
        Me.PanelRelamping.Controls.Add(Me.PanelRelamping_Esterno)
        Me.PanelRelamping.Controls.Add(Me.PanelRelamping_Interno)
        Me.PanelRelamping.Controls.Add(Me.chkRelampingEsterno)
        Me.PanelRelamping.Controls.Add(Me.chkRelampingInterno)
        Me.PanelRelamping.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRelamping.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.PanelRelamping.Location = New System.Drawing.Point(0, 0)
        Me.PanelRelamping.Name = "PanelRelamping"
        Me.PanelRelamping.Size = New System.Drawing.Size(773, 329)
        Me.PanelRelamping.TabIndex = 14
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.[Single]
        Me.LabelX8.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Silver
        Me.LabelX8.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX8.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.LabelX8.Location = New System.Drawing.Point(0, 0)
        Me.LabelX8.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.PaddingLeft = 23
        Me.LabelX8.Size = New System.Drawing.Size(773, 25)
        Me.LabelX8.TabIndex = 704
        Me.LabelX8.Text = "Intervento di relamping"
        '
        'PanelRelamping_Esterno
        '
        Me.PanelRelamping_Esterno.AutoSize = True
        Me.PanelRelamping_Esterno.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelRelamping_Esterno.ColumnCount = 5
        Me.PanelRelamping_Esterno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.PanelRelamping_Esterno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Esterno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Esterno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Esterno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label32, 4, 1)
        Me.PanelRelamping_Esterno.Controls.Add(Me.txtRelampingEsterno_EfficienzaDopo, 3, 1)
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label28, 0, 0)
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label26, 0, 1)
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label33, 2, 1)
        Me.PanelRelamping_Esterno.Controls.Add(Me.cmbRelampingEsterno_TipoSF, 1, 0)
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label17, 4, 0)
        Me.PanelRelamping_Esterno.Controls.Add(Me.txtRelampingEsterno_EfficienzaPrima, 3, 0)
        Me.PanelRelamping_Esterno.Controls.Add(Me.cmbRelampingEsterno_TipoNew, 1, 1)
        Me.PanelRelamping_Esterno.Controls.Add(Me.Label24, 2, 0)
        Me.PanelRelamping_Esterno.Enabled = False
        Me.PanelRelamping_Esterno.Location = New System.Drawing.Point(32, 244)
        Me.PanelRelamping_Esterno.Name = "PanelRelamping_Esterno"
        Me.PanelRelamping_Esterno.RowCount = 3
        Me.PanelRelamping_Esterno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Esterno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Esterno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelRelamping_Esterno.Size = New System.Drawing.Size(625, 82)
        Me.PanelRelamping_Esterno.TabIndex = 16
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(580, 37)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(42, 19)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "lm/W"
        '
        'txtRelampingEsterno_EfficienzaDopo
        '
        Me.txtRelampingEsterno_EfficienzaDopo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelampingEsterno_EfficienzaDopo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRelampingEsterno_EfficienzaDopo.Location = New System.Drawing.Point(519, 34)
        Me.txtRelampingEsterno_EfficienzaDopo.Name = "txtRelampingEsterno_EfficienzaDopo"
        Me.txtRelampingEsterno_EfficienzaDopo.Size = New System.Drawing.Size(55, 25)
        Me.txtRelampingEsterno_EfficienzaDopo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtRelampingEsterno_EfficienzaDopo.TabIndex = 12
        Me.txtRelampingEsterno_EfficienzaDopo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRelampingEsterno_EfficienzaDopo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.AltoPrecisione
        Me.txtRelampingEsterno_EfficienzaDopo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRelampingEsterno_EfficienzaDopo.ValoreMaxValidazione = 0R
        Me.txtRelampingEsterno_EfficienzaDopo.ValoreMinValidazione = 0R
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label28.AutoSize = True
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(3, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(147, 19)
        Me.Label28.TabIndex = 22
        Me.Label28.Text = "Tipologia stato di fatto"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(3, 37)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(141, 19)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "Tipologia sostituzione"
        '
        'Label33
        '
        Me.Label33.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label33.AutoSize = True
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(449, 37)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 19)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "Efficienza"
        '
        'cmbRelampingEsterno_TipoSF
        '
        Me.cmbRelampingEsterno_TipoSF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbRelampingEsterno_TipoSF.DisplayMember = "Text"
        Me.cmbRelampingEsterno_TipoSF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRelampingEsterno_TipoSF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelampingEsterno_TipoSF.ForeColor = System.Drawing.Color.Black
        Me.cmbRelampingEsterno_TipoSF.FormattingEnabled = True
        Me.cmbRelampingEsterno_TipoSF.ItemHeight = 19
        Me.cmbRelampingEsterno_TipoSF.Location = New System.Drawing.Point(203, 3)
        Me.cmbRelampingEsterno_TipoSF.Name = "cmbRelampingEsterno_TipoSF"
        Me.cmbRelampingEsterno_TipoSF.Size = New System.Drawing.Size(240, 25)
        Me.cmbRelampingEsterno_TipoSF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRelampingEsterno_TipoSF.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(580, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 19)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "lm/W"
        '
        'txtRelampingEsterno_EfficienzaPrima
        '
        Me.txtRelampingEsterno_EfficienzaPrima.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelampingEsterno_EfficienzaPrima.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRelampingEsterno_EfficienzaPrima.Location = New System.Drawing.Point(519, 3)
        Me.txtRelampingEsterno_EfficienzaPrima.Name = "txtRelampingEsterno_EfficienzaPrima"
        Me.txtRelampingEsterno_EfficienzaPrima.Size = New System.Drawing.Size(55, 25)
        Me.txtRelampingEsterno_EfficienzaPrima.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtRelampingEsterno_EfficienzaPrima.TabIndex = 10
        Me.txtRelampingEsterno_EfficienzaPrima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRelampingEsterno_EfficienzaPrima.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.AltoPrecisione
        Me.txtRelampingEsterno_EfficienzaPrima.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRelampingEsterno_EfficienzaPrima.ValoreMaxValidazione = 0R
        Me.txtRelampingEsterno_EfficienzaPrima.ValoreMinValidazione = 0R
        '
        'cmbRelampingEsterno_TipoNew
        '
        Me.cmbRelampingEsterno_TipoNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbRelampingEsterno_TipoNew.DisplayMember = "Text"
        Me.cmbRelampingEsterno_TipoNew.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRelampingEsterno_TipoNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelampingEsterno_TipoNew.ForeColor = System.Drawing.Color.Black
        Me.cmbRelampingEsterno_TipoNew.FormattingEnabled = True
        Me.cmbRelampingEsterno_TipoNew.ItemHeight = 19
        Me.cmbRelampingEsterno_TipoNew.Location = New System.Drawing.Point(203, 34)
        Me.cmbRelampingEsterno_TipoNew.Name = "cmbRelampingEsterno_TipoNew"
        Me.cmbRelampingEsterno_TipoNew.Size = New System.Drawing.Size(240, 25)
        Me.cmbRelampingEsterno_TipoNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRelampingEsterno_TipoNew.TabIndex = 11
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(449, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 19)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "Efficienza"
        '
        'PanelRelamping_Interno
        '
        Me.PanelRelamping_Interno.AutoSize = True
        Me.PanelRelamping_Interno.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelRelamping_Interno.ColumnCount = 5
        Me.PanelRelamping_Interno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.PanelRelamping_Interno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Interno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Interno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Interno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PanelRelamping_Interno.Controls.Add(Me.cmbIll_TipoSistemaControlloPresenza, 1, 3)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label1, 0, 0)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label38, 0, 3)
        Me.PanelRelamping_Interno.Controls.Add(Me.cmbRelampingInterno_TipoSF, 1, 0)
        Me.PanelRelamping_Interno.Controls.Add(Me.cmbIll_TipoSistemaControlloLuceArtificiale, 1, 2)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label9, 2, 0)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label39, 0, 2)
        Me.PanelRelamping_Interno.Controls.Add(Me.txtRelampingInterno_EfficienzaPrima, 3, 0)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label30, 4, 1)
        Me.PanelRelamping_Interno.Controls.Add(Me.txtRelampingInterno_EfficienzaDopo, 3, 1)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label11, 4, 0)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label7, 0, 1)
        Me.PanelRelamping_Interno.Controls.Add(Me.Label31, 2, 1)
        Me.PanelRelamping_Interno.Controls.Add(Me.cmbRelampingInterno_TipoNew, 1, 1)
        Me.PanelRelamping_Interno.Enabled = False
        Me.PanelRelamping_Interno.Location = New System.Drawing.Point(33, 67)
        Me.PanelRelamping_Interno.Name = "PanelRelamping_Interno"
        Me.PanelRelamping_Interno.RowCount = 5
        Me.PanelRelamping_Interno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Interno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Interno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Interno.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PanelRelamping_Interno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelRelamping_Interno.Size = New System.Drawing.Size(725, 144)
        Me.PanelRelamping_Interno.TabIndex = 1
        '
        'cmbIll_TipoSistemaControlloPresenza
        '
        Me.cmbIll_TipoSistemaControlloPresenza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PanelRelamping_Interno.SetColumnSpan(Me.cmbIll_TipoSistemaControlloPresenza, 4)
        Me.cmbIll_TipoSistemaControlloPresenza.DisplayMember = "Text"
        Me.cmbIll_TipoSistemaControlloPresenza.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoSistemaControlloPresenza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoSistemaControlloPresenza.DropDownWidth = 197
        Me.cmbIll_TipoSistemaControlloPresenza.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoSistemaControlloPresenza.FormattingEnabled = True
        Me.cmbIll_TipoSistemaControlloPresenza.ItemHeight = 19
        Me.cmbIll_TipoSistemaControlloPresenza.Location = New System.Drawing.Point(203, 96)
        Me.cmbIll_TipoSistemaControlloPresenza.Name = "cmbIll_TipoSistemaControlloPresenza"
        Me.cmbIll_TipoSistemaControlloPresenza.Size = New System.Drawing.Size(519, 25)
        Me.cmbIll_TipoSistemaControlloPresenza.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIll_TipoSistemaControlloPresenza.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 19)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Tipologia stato di fatto"
        '
        'Label38
        '
        Me.Label38.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(3, 99)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(151, 19)
        Me.Label38.TabIndex = 477
        Me.Label38.Text = "Tipo controllo presenza"
        '
        'cmbRelampingInterno_TipoSF
        '
        Me.cmbRelampingInterno_TipoSF.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbRelampingInterno_TipoSF.DisplayMember = "Text"
        Me.cmbRelampingInterno_TipoSF.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRelampingInterno_TipoSF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelampingInterno_TipoSF.ForeColor = System.Drawing.Color.Black
        Me.cmbRelampingInterno_TipoSF.FormattingEnabled = True
        Me.cmbRelampingInterno_TipoSF.ItemHeight = 19
        Me.cmbRelampingInterno_TipoSF.Location = New System.Drawing.Point(203, 3)
        Me.cmbRelampingInterno_TipoSF.Name = "cmbRelampingInterno_TipoSF"
        Me.cmbRelampingInterno_TipoSF.Size = New System.Drawing.Size(240, 25)
        Me.cmbRelampingInterno_TipoSF.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRelampingInterno_TipoSF.TabIndex = 2
        '
        'cmbIll_TipoSistemaControlloLuceArtificiale
        '
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PanelRelamping_Interno.SetColumnSpan(Me.cmbIll_TipoSistemaControlloLuceArtificiale, 4)
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DisplayMember = "Text"
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.DropDownWidth = 197
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.ForeColor = System.Drawing.Color.Black
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.FormattingEnabled = True
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.ItemHeight = 19
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Location = New System.Drawing.Point(203, 65)
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Name = "cmbIll_TipoSistemaControlloLuceArtificiale"
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Size = New System.Drawing.Size(519, 25)
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbIll_TipoSistemaControlloLuceArtificiale.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(449, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 19)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Efficienza"
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(3, 68)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(178, 19)
        Me.Label39.TabIndex = 476
        Me.Label39.Text = "Tipo controllo luce artificiale"
        '
        'txtRelampingInterno_EfficienzaPrima
        '
        Me.txtRelampingInterno_EfficienzaPrima.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelampingInterno_EfficienzaPrima.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRelampingInterno_EfficienzaPrima.Location = New System.Drawing.Point(519, 3)
        Me.txtRelampingInterno_EfficienzaPrima.Name = "txtRelampingInterno_EfficienzaPrima"
        Me.txtRelampingInterno_EfficienzaPrima.Size = New System.Drawing.Size(55, 25)
        Me.txtRelampingInterno_EfficienzaPrima.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtRelampingInterno_EfficienzaPrima.TabIndex = 3
        Me.txtRelampingInterno_EfficienzaPrima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRelampingInterno_EfficienzaPrima.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.AltoPrecisione
        Me.txtRelampingInterno_EfficienzaPrima.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRelampingInterno_EfficienzaPrima.ValoreMaxValidazione = 0R
        Me.txtRelampingInterno_EfficienzaPrima.ValoreMinValidazione = 0R
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(580, 37)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(42, 19)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "lm/W"
        '
        'txtRelampingInterno_EfficienzaDopo
        '
        Me.txtRelampingInterno_EfficienzaDopo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelampingInterno_EfficienzaDopo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRelampingInterno_EfficienzaDopo.Location = New System.Drawing.Point(519, 34)
        Me.txtRelampingInterno_EfficienzaDopo.Name = "txtRelampingInterno_EfficienzaDopo"
        Me.txtRelampingInterno_EfficienzaDopo.Size = New System.Drawing.Size(55, 25)
        Me.txtRelampingInterno_EfficienzaDopo.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Normale
        Me.txtRelampingInterno_EfficienzaDopo.TabIndex = 5
        Me.txtRelampingInterno_EfficienzaDopo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRelampingInterno_EfficienzaDopo.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.AltoPrecisione
        Me.txtRelampingInterno_EfficienzaDopo.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtRelampingInterno_EfficienzaDopo.ValoreMaxValidazione = 0R
        Me.txtRelampingInterno_EfficienzaDopo.ValoreMinValidazione = 0R
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(580, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 19)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "lm/W"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(3, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(141, 19)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Tipologia sostituzione"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(449, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 19)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "Efficienza"
        '
        'cmbRelampingInterno_TipoNew
        '
        Me.cmbRelampingInterno_TipoNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbRelampingInterno_TipoNew.DisplayMember = "Text"
        Me.cmbRelampingInterno_TipoNew.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRelampingInterno_TipoNew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelampingInterno_TipoNew.ForeColor = System.Drawing.Color.Black
        Me.cmbRelampingInterno_TipoNew.FormattingEnabled = True
        Me.cmbRelampingInterno_TipoNew.ItemHeight = 19
        Me.cmbRelampingInterno_TipoNew.Location = New System.Drawing.Point(203, 34)
        Me.cmbRelampingInterno_TipoNew.Name = "cmbRelampingInterno_TipoNew"
        Me.cmbRelampingInterno_TipoNew.Size = New System.Drawing.Size(240, 25)
        Me.cmbRelampingInterno_TipoNew.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbRelampingInterno_TipoNew.TabIndex = 4
        '
        'chkRelampingEsterno
        '
        Me.chkRelampingEsterno.AutoSize = True
        Me.chkRelampingEsterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelampingEsterno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRelampingEsterno.Location = New System.Drawing.Point(24, 221)
        Me.chkRelampingEsterno.Name = "chkRelampingEsterno"
        Me.chkRelampingEsterno.Size = New System.Drawing.Size(133, 20)
        Me.chkRelampingEsterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRelampingEsterno.TabIndex = 8
        Me.chkRelampingEsterno.Text = "Relamping esterno"
        '
        'chkRelampingInterno
        '
        Me.chkRelampingInterno.AutoSize = True
        Me.chkRelampingInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRelampingInterno.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRelampingInterno.Location = New System.Drawing.Point(24, 44)
        Me.chkRelampingInterno.Name = "chkRelampingInterno"
        Me.chkRelampingInterno.Size = New System.Drawing.Size(131, 20)
        Me.chkRelampingInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkRelampingInterno.TabIndex = 0
        Me.chkRelampingInterno.Text = "Relamping interno"
        '
        'ctrIntervento_Relamping
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelRelamping)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrIntervento_Relamping"
        Me.Size = New System.Drawing.Size(773, 329)
        Me.PanelRelamping.ResumeLayout(False)
        Me.PanelRelamping.PerformLayout()
        Me.PanelRelamping_Esterno.ResumeLayout(False)
        Me.PanelRelamping_Esterno.PerformLayout()
        Me.PanelRelamping_Interno.ResumeLayout(False)
        Me.PanelRelamping_Interno.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelRelamping As System.Windows.Forms.Panel
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtRelampingEsterno_EfficienzaDopo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtRelampingEsterno_EfficienzaPrima As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbRelampingEsterno_TipoNew As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbRelampingEsterno_TipoSF As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbIll_TipoSistemaControlloPresenza As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbIll_TipoSistemaControlloLuceArtificiale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtRelampingInterno_EfficienzaDopo As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtRelampingInterno_EfficienzaPrima As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbRelampingInterno_TipoNew As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbRelampingInterno_TipoSF As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkRelampingEsterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkRelampingInterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelRelamping_Interno As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelRelamping_Esterno As System.Windows.Forms.TableLayoutPanel

End Class
