Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_Vettore
    Inherits System.Windows.Forms.UserControl

    'Controllo esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata usando Progettazione Windows Form.  
    'Non modificarla usando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_Vettore))
        Me.txtCostoUnitario = New RensaTra.Controlli.LogicalTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbCombustibile = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.gridK = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkKAuto = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtPCI = New System.Windows.Forms.TextBox()
        Me.lblPCI = New System.Windows.Forms.Label()
        Me.lblUM = New System.Windows.Forms.Label()
        Me.ExpandablePanelDati = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelVettore = New System.Windows.Forms.Panel()
        Me.ExpandablePanelServizi = New DevComponents.DotNetBar.ExpandablePanel()
        Me.PanelServiziEnergia = New System.Windows.Forms.Panel()
        Me.PanelServizi = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.chkServizio_H = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkServizio_V = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkServizio_C = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkServizio_W = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox()
        CType(Me.gridK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelDati.SuspendLayout()
        Me.PanelVettore.SuspendLayout()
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
        'txtCostoUnitario
        '
        Me.txtCostoUnitario.Location = New System.Drawing.Point(104, 63)
        Me.txtCostoUnitario.Name = "txtCostoUnitario"
        Me.txtCostoUnitario.Size = New System.Drawing.Size(65, 21)
        Me.txtCostoUnitario.StileNumerico = RensaTra.Controlli.StileTestoNumerico.generico
        Me.txtCostoUnitario.TabIndex = 2
        Me.txtCostoUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCostoUnitario.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.La1
        Me.txtCostoUnitario.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoUnitario.ValoreMaxValidazione = 0R
        Me.txtCostoUnitario.ValoreMinValidazione = 0R
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(177, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "€"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(24, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Costo unitario"
        '
        'cmbCombustibile
        '
        Me.cmbCombustibile.DisplayMember = "Text"
        Me.cmbCombustibile.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCombustibile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCombustibile.ForeColor = System.Drawing.Color.Black
        Me.cmbCombustibile.FormattingEnabled = True
        Me.cmbCombustibile.ItemHeight = 15
        Me.cmbCombustibile.Location = New System.Drawing.Point(24, 36)
        Me.cmbCombustibile.Name = "cmbCombustibile"
        Me.cmbCombustibile.Size = New System.Drawing.Size(306, 21)
        Me.cmbCombustibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbCombustibile.TabIndex = 1
        '
        'gridK
        '
        Me.gridK.Location = New System.Drawing.Point(24, 55)
        Me.gridK.Name = "gridK"
        Me.gridK.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridK.Size = New System.Drawing.Size(444, 99)
        Me.gridK.SmartSizeBox = False
        Me.gridK.TabIndex = 8
        Me.gridK.Text = "GridControl1"
        Me.gridK.UseRightToLeftCompatibleTextBox = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(21, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(357, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Energia fornita dal vettore all’impianto e fattore di ripartizione tra i servizi"
        '
        'chkKAuto
        '
        Me.chkKAuto.AutoSize = True
        Me.chkKAuto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkKAuto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkKAuto.Location = New System.Drawing.Point(24, 32)
        Me.chkKAuto.Name = "chkKAuto"
        Me.chkKAuto.Size = New System.Drawing.Size(323, 16)
        Me.chkKAuto.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkKAuto.TabIndex = 7
        Me.chkKAuto.Text = "Calcola il fattore di ripartizione dalle energie fornite dai vettori"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(24, 9)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(306, 21)
        Me.txtNome.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Resources.combustibile_100
        Me.PictureBox1.Location = New System.Drawing.Point(368, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'txtPCI
        '
        Me.txtPCI.Location = New System.Drawing.Point(104, 90)
        Me.txtPCI.Name = "txtPCI"
        Me.txtPCI.ReadOnly = True
        Me.txtPCI.Size = New System.Drawing.Size(65, 21)
        Me.txtPCI.TabIndex = 10
        Me.txtPCI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPCI
        '
        Me.lblPCI.AutoSize = True
        Me.lblPCI.BackColor = System.Drawing.Color.White
        Me.lblPCI.Location = New System.Drawing.Point(24, 93)
        Me.lblPCI.Name = "lblPCI"
        Me.lblPCI.Size = New System.Drawing.Size(24, 13)
        Me.lblPCI.TabIndex = 34
        Me.lblPCI.Text = "PCI"
        '
        'lblUM
        '
        Me.lblUM.AutoSize = True
        Me.lblUM.BackColor = System.Drawing.Color.White
        Me.lblUM.Location = New System.Drawing.Point(177, 93)
        Me.lblUM.Name = "lblUM"
        Me.lblUM.Size = New System.Drawing.Size(13, 13)
        Me.lblUM.TabIndex = 35
        Me.lblUM.Text = "€"
        '
        'ExpandablePanelDati
        '
        Me.ExpandablePanelDati.AutoSize = True
        '
        '
        '
        Me.ExpandablePanelDati.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelDati.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelDati.Controls.Add(Me.PanelVettore)
        '
        '
        '
        Me.ExpandablePanelDati.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelDati.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelDati.HideControlsWhenCollapsed = True
        Me.ExpandablePanelDati.Location = New System.Drawing.Point(10, 10)
        Me.ExpandablePanelDati.Name = "ExpandablePanelDati"
        Me.ExpandablePanelDati.Size = New System.Drawing.Size(651, 207)
        '
        '
        '
        Me.ExpandablePanelDati.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelDati.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelDati.Style.GradientAngle = 90
        Me.ExpandablePanelDati.TabIndex = 36
        Me.ExpandablePanelDati.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelDati.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelDati.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelDati.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelDati.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelDati.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelDati.TitleText = "Dati generali del vettore energetico"
        '
        'PanelVettore
        '
        Me.PanelVettore.AutoSize = True
        Me.PanelVettore.BackColor = System.Drawing.Color.White
        Me.PanelVettore.Controls.Add(Me.WarningBox1)
        Me.PanelVettore.Controls.Add(Me.lblPCI)
        Me.PanelVettore.Controls.Add(Me.PictureBox1)
        Me.PanelVettore.Controls.Add(Me.lblUM)
        Me.PanelVettore.Controls.Add(Me.txtPCI)
        Me.PanelVettore.Controls.Add(Me.txtNome)
        Me.PanelVettore.Controls.Add(Me.Label1)
        Me.PanelVettore.Controls.Add(Me.Label7)
        Me.PanelVettore.Controls.Add(Me.txtCostoUnitario)
        Me.PanelVettore.Controls.Add(Me.cmbCombustibile)
        Me.PanelVettore.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelVettore.Location = New System.Drawing.Point(0, 26)
        Me.PanelVettore.Name = "PanelVettore"
        Me.PanelVettore.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelVettore.Size = New System.Drawing.Size(651, 181)
        Me.PanelVettore.TabIndex = 36
        '
        'ExpandablePanelServizi
        '
        '
        '
        '
        Me.ExpandablePanelServizi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelServizi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ExpandablePanelServizi.Controls.Add(Me.PanelServiziEnergia)
        Me.ExpandablePanelServizi.Controls.Add(Me.PanelServizi)
        '
        '
        '
        Me.ExpandablePanelServizi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelServizi.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelServizi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelServizi.Location = New System.Drawing.Point(10, 217)
        Me.ExpandablePanelServizi.Name = "ExpandablePanelServizi"
        Me.ExpandablePanelServizi.Size = New System.Drawing.Size(651, 308)
        '
        '
        '
        Me.ExpandablePanelServizi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelServizi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelServizi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelServizi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelServizi.Style.GradientAngle = 90
        Me.ExpandablePanelServizi.TabIndex = 40
        Me.ExpandablePanelServizi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelServizi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelServizi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelServizi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanelServizi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.ExpandablePanelServizi.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelServizi.TitleText = "Servizi alimentati dal vettore"
        '
        'PanelServiziEnergia
        '
        Me.PanelServiziEnergia.AutoSize = True
        Me.PanelServiziEnergia.BackColor = System.Drawing.Color.White
        Me.PanelServiziEnergia.Controls.Add(Me.gridK)
        Me.PanelServiziEnergia.Controls.Add(Me.chkKAuto)
        Me.PanelServiziEnergia.Controls.Add(Me.Label6)
        Me.PanelServiziEnergia.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelServiziEnergia.Location = New System.Drawing.Point(0, 141)
        Me.PanelServiziEnergia.Name = "PanelServiziEnergia"
        Me.PanelServiziEnergia.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.PanelServiziEnergia.Size = New System.Drawing.Size(651, 167)
        Me.PanelServiziEnergia.TabIndex = 41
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
        Me.PanelServizi.Size = New System.Drawing.Size(651, 115)
        Me.PanelServizi.TabIndex = 40
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_H, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_V, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_C, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkServizio_W, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(21, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(182, 88)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.appartamento_16
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(14, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 8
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
        Me.PictureBox3.TabIndex = 9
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
        Me.PictureBox4.TabIndex = 10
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
        Me.PictureBox5.TabIndex = 11
        Me.PictureBox5.TabStop = False
        '
        'chkServizio_H
        '
        Me.chkServizio_H.AutoSize = True
        Me.chkServizio_H.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.chkServizio_H.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkServizio_H.Location = New System.Drawing.Point(23, 3)
        Me.chkServizio_H.Name = "chkServizio_H"
        Me.chkServizio_H.Size = New System.Drawing.Size(144, 16)
        Me.chkServizio_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkServizio_H.TabIndex = 3
        Me.chkServizio_H.Text = "Climatizzazione invernale"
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
        Me.chkServizio_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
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
        Me.chkServizio_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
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
        Me.chkServizio_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkServizio_W.TabIndex = 4
        Me.chkServizio_W.Text = "Acqua calda sanitaria (ACS)"
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        Me.WarningBox1.Image = CType(resources.GetObject("WarningBox1.Image"), System.Drawing.Image)
        Me.WarningBox1.Location = New System.Drawing.Point(24, 122)
        Me.WarningBox1.Name = "WarningBox1"
        Me.WarningBox1.OptionsButtonVisible = False
        Me.WarningBox1.Size = New System.Drawing.Size(606, 46)
        Me.WarningBox1.TabIndex = 36
        Me.WarningBox1.Text = "<b>Warning Box</b> control with <i>text-markup</i> support."
        Me.WarningBox1.Visible = False
        '
        'ctrContabilizzazione_Vettore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.ExpandablePanelServizi)
        Me.Controls.Add(Me.ExpandablePanelDati)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrContabilizzazione_Vettore"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(671, 537)
        CType(Me.gridK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelDati.ResumeLayout(False)
        Me.ExpandablePanelDati.PerformLayout()
        Me.PanelVettore.ResumeLayout(False)
        Me.PanelVettore.PerformLayout()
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
    Friend WithEvents txtCostoUnitario As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbCombustibile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents gridK As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label6 As Label
    Friend WithEvents chkKAuto As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtNome As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txtPCI As TextBox
    Friend WithEvents lblPCI As Label
    Friend WithEvents lblUM As Label
    Friend WithEvents ExpandablePanelDati As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelServizi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelVettore As Panel
    Friend WithEvents PanelServiziEnergia As Panel
    Friend WithEvents PanelServizi As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkServizio_H As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_V As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_C As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkServizio_W As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox
End Class
End Namespace
