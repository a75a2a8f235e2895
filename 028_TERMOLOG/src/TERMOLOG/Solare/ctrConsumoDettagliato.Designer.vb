Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrConsumoDettagliato
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo3 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.gridApparecchi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Tools = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSerieStandard = New DevComponents.DotNetBar.ButtonX()
        Me.btnSerieStandard_Appartamento = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSerieStandard_Ufficio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnAggiungi = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnCopiaFormato = New DevComponents.DotNetBar.ButtonX()
        Me.btnCopiaFormato_Tutto = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Uso = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Formato = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Mattina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Pomeriggio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Sera = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCopiaFormato_Inverti = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCalcolaOre = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnAnnulla = New DevComponents.DotNetBar.ButtonX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtrConsumoSettimanale1 = New TERMOLOG.Solare.ctrConsumoSettimanale()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.gridApparecchi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tools.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'gridApparecchi
        '
        Me.gridApparecchi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridApparecchi.ColCount = 27
        Me.gridApparecchi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridApparecchi.DefaultColWidth = 70
        Me.gridApparecchi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridApparecchi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        GridCellInfo3.Col = -1
        GridCellInfo3.Row = -1
        GridCellInfo3.StyleInfo.Font.Bold = False
        GridCellInfo3.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo3.StyleInfo.Font.Italic = False
        GridCellInfo3.StyleInfo.Font.Size = 10.0!
        GridCellInfo3.StyleInfo.Font.Strikeout = False
        GridCellInfo3.StyleInfo.Font.Underline = False
        GridCellInfo3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridApparecchi.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo3})
        Me.gridApparecchi.Location = New System.Drawing.Point(0, 52)
        Me.gridApparecchi.Margin = New System.Windows.Forms.Padding(0)
        Me.gridApparecchi.MinimumSize = New System.Drawing.Size(300, 0)
        Me.gridApparecchi.Name = "gridApparecchi"
        Me.gridApparecchi.Properties.RowHeaders = False
        Me.gridApparecchi.RowCount = 0
        Me.gridApparecchi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridApparecchi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridApparecchi.ShowRowHeaders = False
        Me.gridApparecchi.Size = New System.Drawing.Size(742, 252)
        Me.gridApparecchi.SmartSizeBox = False
        Me.gridApparecchi.TabIndex = 2
        Me.gridApparecchi.Text = "GridControl1"
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.HorizontalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ArrowButtonPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ScrollBarBackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledBorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbDisabledColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbHoverBorderColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbHoverColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbPressedBorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.gridApparecchi.ThemeStyle.VerticalScrollBarStyle.ThumbPressedColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gridApparecchi.UseRightToLeftCompatibleTextBox = True
        '
        'Tools
        '
        Me.Tools.AutoSize = True
        Me.Tools.Controls.Add(Me.btnSerieStandard)
        Me.Tools.Controls.Add(Me.btnNuovo)
        Me.Tools.Controls.Add(Me.btnAggiungi)
        Me.Tools.Controls.Add(Me.btnElimina)
        Me.Tools.Controls.Add(Me.btnCopiaFormato)
        Me.Tools.Controls.Add(Me.btnCalcolaOre)
        Me.Tools.Controls.Add(Me.btnSave)
        Me.Tools.Controls.Add(Me.btnAnnulla)
        Me.Tools.Dock = System.Windows.Forms.DockStyle.Top
        Me.Tools.Location = New System.Drawing.Point(0, 21)
        Me.Tools.Name = "Tools"
        Me.Tools.Size = New System.Drawing.Size(742, 31)
        Me.Tools.TabIndex = 3
        '
        'btnSerieStandard
        '
        Me.btnSerieStandard.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSerieStandard.AutoExpandOnClick = True
        Me.btnSerieStandard.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSerieStandard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSerieStandard.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSerieStandard.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnSerieStandard.Location = New System.Drawing.Point(3, 3)
        Me.btnSerieStandard.Name = "btnSerieStandard"
        Me.btnSerieStandard.ShowSubItems = False
        Me.btnSerieStandard.Size = New System.Drawing.Size(25, 25)
        Me.btnSerieStandard.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSerieStandard.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSerieStandard_Appartamento, Me.btnSerieStandard_Ufficio})
        Me.btnSerieStandard.TabIndex = 5
        Me.btnSerieStandard.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnSerieStandard.Tooltip = "Aggiunge una serie standard di apparecchi"
        '
        'btnSerieStandard_Appartamento
        '
        Me.btnSerieStandard_Appartamento.Name = "btnSerieStandard_Appartamento"
        Me.btnSerieStandard_Appartamento.Text = "Appartamento"
        '
        'btnSerieStandard_Ufficio
        '
        Me.btnSerieStandard_Ufficio.Name = "btnSerieStandard_Ufficio"
        Me.btnSerieStandard_Ufficio.Text = "Ufficio"
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnNuovo.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnNuovo.Location = New System.Drawing.Point(34, 3)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(25, 25)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnNuovo.TabIndex = 1
        Me.btnNuovo.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnNuovo.Tooltip = "Cancella l'elenco"
        '
        'btnAggiungi
        '
        Me.btnAggiungi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAggiungi.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAggiungi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiungi.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAggiungi.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnAggiungi.Location = New System.Drawing.Point(65, 3)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(25, 25)
        Me.btnAggiungi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnAggiungi.TabIndex = 6
        Me.btnAggiungi.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnAggiungi.Tooltip = "Aggiunge una riga"
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnElimina.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnElimina.Location = New System.Drawing.Point(96, 3)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(25, 25)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnElimina.TabIndex = 1
        Me.btnElimina.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnElimina.Tooltip = "Cancella le righe selezionate"
        '
        'btnCopiaFormato
        '
        Me.btnCopiaFormato.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCopiaFormato.AutoExpandOnClick = True
        Me.btnCopiaFormato.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCopiaFormato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCopiaFormato.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnCopiaFormato.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnCopiaFormato.Location = New System.Drawing.Point(127, 3)
        Me.btnCopiaFormato.Name = "btnCopiaFormato"
        Me.btnCopiaFormato.ShowSubItems = False
        Me.btnCopiaFormato.Size = New System.Drawing.Size(25, 25)
        Me.btnCopiaFormato.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCopiaFormato.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCopiaFormato_Tutto, Me.btnCopiaFormato_Uso, Me.btnCopiaFormato_Formato, Me.btnCopiaFormato_Mattina, Me.btnCopiaFormato_Pomeriggio, Me.btnCopiaFormato_Sera, Me.btnCopiaFormato_Inverti})
        Me.btnCopiaFormato.TabIndex = 0
        Me.btnCopiaFormato.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnCopiaFormato.Tooltip = "Copia gli apparecchi su tutti gli altri mesi"
        '
        'btnCopiaFormato_Tutto
        '
        Me.btnCopiaFormato_Tutto.Name = "btnCopiaFormato_Tutto"
        Me.btnCopiaFormato_Tutto.Text = "Copia apparecchi"
        '
        'btnCopiaFormato_Uso
        '
        Me.btnCopiaFormato_Uso.Name = "btnCopiaFormato_Uso"
        Me.btnCopiaFormato_Uso.Text = "Copia uso settimanale"
        '
        'btnCopiaFormato_Formato
        '
        Me.btnCopiaFormato_Formato.Name = "btnCopiaFormato_Formato"
        Me.btnCopiaFormato_Formato.Text = "Copia durata"
        '
        'btnCopiaFormato_Mattina
        '
        Me.btnCopiaFormato_Mattina.BeginGroup = True
        Me.btnCopiaFormato_Mattina.Name = "btnCopiaFormato_Mattina"
        Me.btnCopiaFormato_Mattina.Text = "Uso alla mattina"
        '
        'btnCopiaFormato_Pomeriggio
        '
        Me.btnCopiaFormato_Pomeriggio.Name = "btnCopiaFormato_Pomeriggio"
        Me.btnCopiaFormato_Pomeriggio.Text = "Uso pomeridiano"
        '
        'btnCopiaFormato_Sera
        '
        Me.btnCopiaFormato_Sera.Name = "btnCopiaFormato_Sera"
        Me.btnCopiaFormato_Sera.Text = "Uso serale"
        '
        'btnCopiaFormato_Inverti
        '
        Me.btnCopiaFormato_Inverti.Name = "btnCopiaFormato_Inverti"
        Me.btnCopiaFormato_Inverti.Text = "Inverti ore d'uso"
        '
        'btnCalcolaOre
        '
        Me.btnCalcolaOre.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcolaOre.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCalcolaOre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCalcolaOre.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnCalcolaOre.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnCalcolaOre.Location = New System.Drawing.Point(158, 3)
        Me.btnCalcolaOre.Name = "btnCalcolaOre"
        Me.btnCalcolaOre.Size = New System.Drawing.Size(25, 25)
        Me.btnCalcolaOre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnCalcolaOre.TabIndex = 3
        Me.btnCalcolaOre.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnCalcolaOre.Tooltip = "Visualizza l'uso settimanale dell'apparecchio"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnSave.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnSave.Location = New System.Drawing.Point(189, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(127, 25)
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Salva modifiche"
        Me.btnSave.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnSave.Tooltip = "Copia gli apparecchi su tutti gli altri mesi"
        Me.btnSave.Visible = False
        '
        'btnAnnulla
        '
        Me.btnAnnulla.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAnnulla.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAnnulla.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnnulla.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAnnulla.Image = Global.My.Resources.Resources._023_Tip_16x16_72
        Me.btnAnnulla.Location = New System.Drawing.Point(322, 3)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(85, 25)
        Me.btnAnnulla.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.btnAnnulla.Tooltip = "Chiude l'analisi delle ore di utilizzo"
        Me.btnAnnulla.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mese di:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CtrConsumoSettimanale1
        '
        Me.CtrConsumoSettimanale1.BackColor = System.Drawing.Color.White
        Me.CtrConsumoSettimanale1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrConsumoSettimanale1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrConsumoSettimanale1.Location = New System.Drawing.Point(0, 52)
        Me.CtrConsumoSettimanale1.Name = "CtrConsumoSettimanale1"
        Me.CtrConsumoSettimanale1.Size = New System.Drawing.Size(742, 252)
        Me.CtrConsumoSettimanale1.TabIndex = 4
        Me.CtrConsumoSettimanale1.Uso = Nothing
        Me.CtrConsumoSettimanale1.UsoInOre = 0.0!
        Me.CtrConsumoSettimanale1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(742, 21)
        Me.Panel1.TabIndex = 5
        '
        'ctrConsumoDettagliato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrConsumoSettimanale1)
        Me.Controls.Add(Me.gridApparecchi)
        Me.Controls.Add(Me.Tools)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrConsumoDettagliato"
        Me.Size = New System.Drawing.Size(742, 304)
        CType(Me.gridApparecchi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tools.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridApparecchi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Tools As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCopiaFormato As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents CtrConsumoSettimanale1 As TERMOLOG.Solare.ctrConsumoSettimanale
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCalcolaOre As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnAnnulla As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSerieStandard As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSerieStandard_Appartamento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSerieStandard_Ufficio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCopiaFormato_Tutto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCopiaFormato_Uso As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCopiaFormato_Formato As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAggiungi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCopiaFormato_Mattina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCopiaFormato_Pomeriggio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCopiaFormato_Sera As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCopiaFormato_Inverti As DevComponents.DotNetBar.ButtonItem

End Class
End Namespace
