Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_Generatore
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_Generatore))
    Me.chkKAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.gridK = New Syncfusion.Windows.Forms.Grid.GridControl()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.chkServizio_V = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.chkServizio_C = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.chkServizio_W = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.chkServizio_H = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.cmbTipoGeneratore = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.txtRendimento = New RensaTra.Controlli.LogicalTextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtNome = New System.Windows.Forms.TextBox()
    Me.cmbContabilizzazione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
    Me.PanelGeneratore = New System.Windows.Forms.Panel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.ExpandablePanelServizi = New DevComponents.DotNetBar.ExpandablePanel()
    Me.PanelServiziEnergia = New System.Windows.Forms.Panel()
    Me.PanelServizi = New System.Windows.Forms.Panel()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.PictureBox3 = New System.Windows.Forms.PictureBox()
    Me.PictureBox4 = New System.Windows.Forms.PictureBox()
    Me.PictureBox5 = New System.Windows.Forms.PictureBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
    CType(Me.gridK, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ExpandablePanelDati.SuspendLayout()
    Me.PanelGeneratore.SuspendLayout()
    Me.ExpandablePanelServizi.SuspendLayout()
    Me.PanelServiziEnergia.SuspendLayout()
    Me.PanelServizi.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'chkKAuto
    '
    Me.chkKAuto.AutoSize = True
    Me.chkKAuto.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.chkKAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.chkKAuto.Location = New System.Drawing.Point(27, 38)
    Me.chkKAuto.Name = "chkKAuto"
    Me.chkKAuto.Size = New System.Drawing.Size(354, 16)
    Me.chkKAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.chkKAuto.TabIndex = 9
    Me.chkKAuto.Text = "Calcola il fattore di ripartizione dalle energie in uscita dal generatore"
    '
    'gridK
    '
    Me.gridK.Location = New System.Drawing.Point(27, 61)
    Me.gridK.Name = "gridK"
    Me.gridK.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.CurrentCellsOnly
    Me.gridK.Size = New System.Drawing.Size(459, 99)
    Me.gridK.SmartSizeBox = False
    Me.gridK.TabIndex = 10
    Me.gridK.Text = "GridControl1"
    Me.gridK.UseRightToLeftCompatibleTextBox = True
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.BackColor = System.Drawing.Color.White
    Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(24, 11)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(388, 13)
    Me.Label6.TabIndex = 38
    Me.Label6.Text = "Energia termica utile in uscita dal generatore e fattore di ripartizione tra i se" & _
        "rvizi"
    '
    'chkServizio_V
    '
    Me.chkServizio_V.AutoSize = True
    Me.chkServizio_V.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.chkServizio_V.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.chkServizio_V.Location = New System.Drawing.Point(23, 69)
    Me.chkServizio_V.Name = "chkServizio_V"
    Me.chkServizio_V.Size = New System.Drawing.Size(81, 16)
    Me.chkServizio_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.chkServizio_V.TabIndex = 6
    Me.chkServizio_V.Text = "Ventilazione"
    '
    'chkServizio_C
    '
    Me.chkServizio_C.AutoSize = True
    Me.chkServizio_C.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.chkServizio_C.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.chkServizio_C.Location = New System.Drawing.Point(23, 47)
    Me.chkServizio_C.Name = "chkServizio_C"
    Me.chkServizio_C.Size = New System.Drawing.Size(128, 16)
    Me.chkServizio_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.chkServizio_C.TabIndex = 5
    Me.chkServizio_C.Text = "Climatizzazione estiva"
    '
    'chkServizio_W
    '
    Me.chkServizio_W.AutoSize = True
    Me.chkServizio_W.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.chkServizio_W.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.chkServizio_W.Location = New System.Drawing.Point(23, 25)
    Me.chkServizio_W.Name = "chkServizio_W"
    Me.chkServizio_W.Size = New System.Drawing.Size(156, 16)
    Me.chkServizio_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.chkServizio_W.TabIndex = 4
    Me.chkServizio_W.Text = "Acqua calda sanitaria (ACS)"
    '
    'chkServizio_H
    '
    Me.chkServizio_H.AutoSize = True
    Me.chkServizio_H.BackColor = System.Drawing.Color.White
    Me.chkServizio_H.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    '
    '
    '
    Me.chkServizio_H.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.chkServizio_H.Location = New System.Drawing.Point(23, 3)
    Me.chkServizio_H.Name = "chkServizio_H"
    Me.chkServizio_H.Size = New System.Drawing.Size(144, 16)
    Me.chkServizio_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.chkServizio_H.TabIndex = 3
    Me.chkServizio_H.Text = "Climatizzazione invernale"
    '
    'cmbTipoGeneratore
    '
    Me.cmbTipoGeneratore.DisplayMember = "Text"
    Me.cmbTipoGeneratore.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbTipoGeneratore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbTipoGeneratore.ForeColor = System.Drawing.Color.Black
    Me.cmbTipoGeneratore.FormattingEnabled = True
    Me.cmbTipoGeneratore.ItemHeight = 15
    Me.cmbTipoGeneratore.Location = New System.Drawing.Point(24, 42)
    Me.cmbTipoGeneratore.Name = "cmbTipoGeneratore"
    Me.cmbTipoGeneratore.Size = New System.Drawing.Size(307, 21)
    Me.cmbTipoGeneratore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.cmbTipoGeneratore.TabIndex = 1
    '
    'txtRendimento
    '
    Me.txtRendimento.Location = New System.Drawing.Point(115, 123)
    Me.txtRendimento.Name = "txtRendimento"
    Me.txtRendimento.Size = New System.Drawing.Size(65, 21)
    Me.txtRendimento.StileNumerico = RensaTra.Controlli.StileTestoNumerico.PercentoNessuno
    Me.txtRendimento.TabIndex = 8
    Me.txtRendimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.txtRendimento.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Nessuno
    Me.txtRendimento.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Decimale
    Me.txtRendimento.ValoreMaxValidazione = 0.0R
    Me.txtRendimento.ValoreMinValidazione = 0.0R
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.White
    Me.Label1.Location = New System.Drawing.Point(24, 126)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(91, 13)
    Me.Label1.TabIndex = 27
    Me.Label1.Text = "Rendimento (0-1)"
    '
    'cmbCombustibile
    '
    Me.cmbCombustibile.DisplayMember = "Text"
    Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
    Me.cmbCombustibile.FormattingEnabled = True
    Me.cmbCombustibile.ItemHeight = 15
    Me.cmbCombustibile.Location = New System.Drawing.Point(115, 69)
    Me.cmbCombustibile.Name = "cmbCombustibile"
    Me.cmbCombustibile.Size = New System.Drawing.Size(216, 21)
    Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.cmbCombustibile.TabIndex = 2
    '
    'Label3
    '
    Me.Label3.AutoEllipsis = True
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.White
    Me.Label3.Location = New System.Drawing.Point(24, 73)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(67, 13)
    Me.Label3.TabIndex = 27
    Me.Label3.Text = "Combustibile"
    '
    'txtNome
    '
    Me.txtNome.Location = New System.Drawing.Point(24, 15)
    Me.txtNome.Name = "txtNome"
    Me.txtNome.Size = New System.Drawing.Size(307, 21)
    Me.txtNome.TabIndex = 0
    '
    'cmbContabilizzazione
    '
    Me.cmbContabilizzazione.DisplayMember = "Text"
    Me.cmbContabilizzazione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbContabilizzazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbContabilizzazione.ForeColor = System.Drawing.Color.Black
    Me.cmbContabilizzazione.FormattingEnabled = True
    Me.cmbContabilizzazione.ItemHeight = 15
    Me.cmbContabilizzazione.Location = New System.Drawing.Point(115, 96)
    Me.cmbContabilizzazione.Name = "cmbContabilizzazione"
    Me.cmbContabilizzazione.Size = New System.Drawing.Size(216, 21)
    Me.cmbContabilizzazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.cmbContabilizzazione.TabIndex = 7
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.White
    Me.Label4.Location = New System.Drawing.Point(189, 126)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(10, 13)
    Me.Label4.TabIndex = 27
    Me.Label4.Text = " "
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.Color.White
    Me.PictureBox1.Image = My.Resources.Resources.generatore_100
    Me.PictureBox1.Location = New System.Drawing.Point(371, 15)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(115, 100)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox1.TabIndex = 39
    Me.PictureBox1.TabStop = False
    Me.PictureBox1.Visible = False
    '
    'ExpandablePanelDati
    '
    Me.ExpandablePanelDati.AutoSize = True
    '
    '
    '
    Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
    Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.ExpandablePanelDati.Controls.Add(Me.PanelGeneratore)
    '
    '
    '
    Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
    Me.ExpandablePanelDati.Dock = System.Windows.Forms.DockStyle.Top
    Me.ExpandablePanelDati.HideControlsWhenCollapsed = True
    Me.ExpandablePanelDati.Location = New System.Drawing.Point(10, 10)
    Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
    Me.ExpandablePanelDati.Size = New System.Drawing.Size(631, 183)
    '
    '
    '
    Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
    Me.ExpandablePanelDati.Style.GradientAngle = 90
    Me.ExpandablePanelDati.TabIndex = 40
    Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
    Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
    Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
    Me.ExpandablePanelDati.TitleText = "Dati generali del generatore"
    '
    'PanelGeneratore
    '
    Me.PanelGeneratore.AutoSize = True
    Me.PanelGeneratore.BackColor = System.Drawing.Color.White
    Me.PanelGeneratore.Controls.Add(Me.Label2)
    Me.PanelGeneratore.Controls.Add(Me.PictureBox1)
    Me.PanelGeneratore.Controls.Add(Me.cmbContabilizzazione)
    Me.PanelGeneratore.Controls.Add(Me.Label4)
    Me.PanelGeneratore.Controls.Add(Me.txtNome)
    Me.PanelGeneratore.Controls.Add(Me.cmbCombustibile)
    Me.PanelGeneratore.Controls.Add(Me.txtRendimento)
    Me.PanelGeneratore.Controls.Add(Me.Label3)
    Me.PanelGeneratore.Controls.Add(Me.cmbTipoGeneratore)
    Me.PanelGeneratore.Controls.Add(Me.Label1)
    Me.PanelGeneratore.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelGeneratore.Location = New System.Drawing.Point(0, 26)
    Me.PanelGeneratore.Name = "PanelGeneratore"
    Me.PanelGeneratore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
    Me.PanelGeneratore.Size = New System.Drawing.Size(631, 157)
    Me.PanelGeneratore.TabIndex = 41
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(24, 100)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(89, 13)
    Me.Label2.TabIndex = 40
    Me.Label2.Text = "Contabilizzazione"
    '
    'ExpandablePanelServizi
    '
    Me.ExpandablePanelServizi.AutoSize = True
    '
    '
    '
    Me.ExpandablePanelServizi.CanvasColor = System.Drawing.SystemColors.Control
    Me.ExpandablePanelServizi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.ExpandablePanelServizi.Controls.Add(Me.PanelServiziEnergia)
    Me.ExpandablePanelServizi.Controls.Add(Me.PanelServizi)
    '
    '
    '
    Me.ExpandablePanelServizi.DisabledBackColor = System.Drawing.Color.Empty
    Me.ExpandablePanelServizi.Dock = System.Windows.Forms.DockStyle.Top
    Me.ExpandablePanelServizi.HideControlsWhenCollapsed = True
    Me.ExpandablePanelServizi.Location = New System.Drawing.Point(10, 193)
    Me.ExpandablePanelServizi.Name = "ExpandablePanelServizi"
    Me.ExpandablePanelServizi.Size = New System.Drawing.Size(631, 370)
    '
    '
    '
    Me.ExpandablePanelServizi.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.ExpandablePanelServizi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.ExpandablePanelServizi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.ExpandablePanelServizi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
    Me.ExpandablePanelServizi.Style.GradientAngle = 90
    Me.ExpandablePanelServizi.TabIndex = 44
    Me.ExpandablePanelServizi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
    Me.ExpandablePanelServizi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.ExpandablePanelServizi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
    Me.ExpandablePanelServizi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandablePanelServizi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.ExpandablePanelServizi.TitleStyle.GradientAngle = 90
    Me.ExpandablePanelServizi.TitleText = "Servizi alimentati dal generatore"
    '
    'PanelServiziEnergia
    '
    Me.PanelServiziEnergia.AutoSize = True
    Me.PanelServiziEnergia.BackColor = System.Drawing.Color.White
    Me.PanelServiziEnergia.Controls.Add(Me.WarningBox1)
    Me.PanelServiziEnergia.Controls.Add(Me.gridK)
    Me.PanelServiziEnergia.Controls.Add(Me.chkKAuto)
    Me.PanelServiziEnergia.Controls.Add(Me.Label6)
    Me.PanelServiziEnergia.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelServiziEnergia.Location = New System.Drawing.Point(0, 141)
    Me.PanelServiziEnergia.Name = "PanelServiziEnergia"
    Me.PanelServiziEnergia.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
    Me.PanelServiziEnergia.Size = New System.Drawing.Size(631, 229)
    Me.PanelServiziEnergia.TabIndex = 40
    '
    'PanelServizi
    '
    Me.PanelServizi.AutoSize = True
    Me.PanelServizi.BackColor = System.Drawing.Color.White
    Me.PanelServizi.Controls.Add(Me.TableLayoutPanel1)
    Me.PanelServizi.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelServizi.Location = New System.Drawing.Point(0, 26)
    Me.PanelServizi.Name = "PanelServizi"
    Me.PanelServizi.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
    Me.PanelServizi.Size = New System.Drawing.Size(631, 115)
    Me.PanelServizi.TabIndex = 39
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.AutoSize = True
    Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_H, 1, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_V, 1, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_C, 1, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_W, 1, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.PictureBox4, 0, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.PictureBox5, 0, 3)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(21, 14)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 4
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(182, 88)
    Me.TableLayoutPanel1.TabIndex = 7
    '
    'PictureBox2
    '
    Me.PictureBox2.Image = My.Resources.Resources.appartamento_16
    Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(14, 16)
    Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox2.TabIndex = 7
    Me.PictureBox2.TabStop = False
    '
    'PictureBox3
    '
    Me.PictureBox3.Image = My.Resources.Resources.appartamento_16
    Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.PictureBox3.Location = New System.Drawing.Point(3, 25)
    Me.PictureBox3.Name = "PictureBox3"
    Me.PictureBox3.Size = New System.Drawing.Size(14, 16)
    Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox3.TabIndex = 7
    Me.PictureBox3.TabStop = False
    '
    'PictureBox4
    '
    Me.PictureBox4.Image = My.Resources.Resources.appartamento_16
    Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.PictureBox4.Location = New System.Drawing.Point(3, 47)
    Me.PictureBox4.Name = "PictureBox4"
    Me.PictureBox4.Size = New System.Drawing.Size(14, 16)
    Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox4.TabIndex = 7
    Me.PictureBox4.TabStop = False
    '
    'PictureBox5
    '
    Me.PictureBox5.Image = My.Resources.Resources.appartamento_16
    Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
    Me.PictureBox5.Location = New System.Drawing.Point(3, 69)
    Me.PictureBox5.Name = "PictureBox5"
    Me.PictureBox5.Size = New System.Drawing.Size(14, 16)
    Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox5.TabIndex = 7
    Me.PictureBox5.TabStop = False
    '
    'Panel1
    '
    Me.Panel1.Location = New System.Drawing.Point(175, 518)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(171, 49)
    Me.Panel1.TabIndex = 51
    '
    'WarningBox1
    '
    Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.WarningBox1.CloseButtonVisible = False
    Me.WarningBox1.Image = CType(resources.GetObject("WarningBox1.Image"), System.Drawing.Image)
    Me.WarningBox1.Location = New System.Drawing.Point(27, 170)
    Me.WarningBox1.Name = "WarningBox1"
    Me.WarningBox1.OptionsButtonVisible = False
    Me.WarningBox1.Size = New System.Drawing.Size(589, 46)
    Me.WarningBox1.TabIndex = 41
    Me.WarningBox1.Text = "<b>Warning Box</b> control with <i>text-markup</i> support."
    Me.WarningBox1.Visible = False
    '
    'ctrContabilizzazione_Generatore
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoScroll = True
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.ExpandablePanelServizi)
    Me.Controls.Add(Me.ExpandablePanelDati)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Name = "ctrContabilizzazione_Generatore"
    Me.Padding = New System.Windows.Forms.Padding(10)
    Me.Size = New System.Drawing.Size(651, 634)
    CType(Me.gridK, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ExpandablePanelDati.ResumeLayout(False)
    Me.ExpandablePanelDati.PerformLayout()
    Me.PanelGeneratore.ResumeLayout(False)
    Me.PanelGeneratore.PerformLayout()
    Me.ExpandablePanelServizi.ResumeLayout(False)
    Me.ExpandablePanelServizi.PerformLayout()
    Me.PanelServiziEnergia.ResumeLayout(False)
    Me.PanelServiziEnergia.PerformLayout()
    Me.PanelServizi.ResumeLayout(False)
    Me.PanelServizi.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents chkKAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents gridK As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkServizio_V As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_C As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_W As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_H As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbTipoGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtRendimento As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents cmbContabilizzazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelServizi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PanelServiziEnergia As System.Windows.Forms.Panel
    Friend WithEvents PanelServizi As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelGeneratore As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
End Class
End Namespace
