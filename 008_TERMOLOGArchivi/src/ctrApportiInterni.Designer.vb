<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrApportiInterni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrApportiInterni))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.cmbScelta = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelPersone = New System.Windows.Forms.Panel()
        Me.chkCont = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkOcc = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtNumeroPersone = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoCalcoloPersone = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.cmbAttivita = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelPersonePresenza = New System.Windows.Forms.Panel()
        Me.cmbNumeroGiorni = New System.Windows.Forms.NumericUpDown()
        Me.Griglia = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelGint = New System.Windows.Forms.Panel()
        Me.chkRepeat = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtQInt = New RensaTra.Controlli.LogicalTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PanelApparecchi = New System.Windows.Forms.Panel()
        Me.GridApparecchi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelPersoneTitolo = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PanelApparecchiTitolo = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelPersoneTemp = New System.Windows.Forms.Panel()
        Me.txtTemperatura = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTop.SuspendLayout()
        Me.PanelPersone.SuspendLayout()
        CType(Me.txtNumeroPersone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPersonePresenza.SuspendLayout()
        CType(Me.cmbNumeroGiorni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGint.SuspendLayout()
        Me.PanelApparecchi.SuspendLayout()
        CType(Me.GridApparecchi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPersoneTitolo.SuspendLayout()
        Me.PanelApparecchiTitolo.SuspendLayout()
        Me.PanelPersoneTemp.SuspendLayout()
        CType(Me.txtTemperatura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.cmbScelta)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'cmbScelta
        '
        Me.cmbScelta.DisplayMember = "Text"
        Me.cmbScelta.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbScelta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScelta.ForeColor = System.Drawing.Color.Black
        Me.cmbScelta.FormattingEnabled = True
        resources.ApplyResources(Me.cmbScelta, "cmbScelta")
        Me.cmbScelta.Name = "cmbScelta"
        Me.cmbScelta.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'PanelPersone
        '
        resources.ApplyResources(Me.PanelPersone, "PanelPersone")
        Me.PanelPersone.Controls.Add(Me.chkCont)
        Me.PanelPersone.Controls.Add(Me.chkOcc)
        Me.PanelPersone.Controls.Add(Me.txtNumeroPersone)
        Me.PanelPersone.Controls.Add(Me.Label1)
        Me.PanelPersone.Controls.Add(Me.Label3)
        Me.PanelPersone.Controls.Add(Me.cmbTipoCalcoloPersone)
        Me.PanelPersone.Controls.Add(Me.cmbAttivita)
        Me.PanelPersone.Controls.Add(Me.Label2)
        Me.PanelPersone.Name = "PanelPersone"
        '
        'chkCont
        '
        resources.ApplyResources(Me.chkCont, "chkCont")
        '
        '
        '
        Me.chkCont.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkCont.Name = "chkCont"
        Me.chkCont.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolTip1.SetToolTip(Me.chkCont, resources.GetString("chkCont.ToolTip"))
        '
        'chkOcc
        '
        resources.ApplyResources(Me.chkOcc, "chkOcc")
        '
        '
        '
        Me.chkOcc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkOcc.Name = "chkOcc"
        Me.chkOcc.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtNumeroPersone
        '
        resources.ApplyResources(Me.txtNumeroPersone, "txtNumeroPersone")
        Me.txtNumeroPersone.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtNumeroPersone.Name = "txtNumeroPersone"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'cmbTipoCalcoloPersone
        '
        Me.cmbTipoCalcoloPersone.DisplayMember = "Text"
        Me.cmbTipoCalcoloPersone.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoCalcoloPersone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCalcoloPersone.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoCalcoloPersone.FormattingEnabled = True
        resources.ApplyResources(Me.cmbTipoCalcoloPersone, "cmbTipoCalcoloPersone")
        Me.cmbTipoCalcoloPersone.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Me.cmbTipoCalcoloPersone.Name = "cmbTipoCalcoloPersone"
        Me.cmbTipoCalcoloPersone.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'ComboItem1
        '
        resources.ApplyResources(Me.ComboItem1, "ComboItem1")
        '
        'ComboItem2
        '
        resources.ApplyResources(Me.ComboItem2, "ComboItem2")
        '
        'cmbAttivita
        '
        Me.cmbAttivita.DisplayMember = "Text"
        Me.cmbAttivita.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAttivita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAttivita.ForeColor = System.Drawing.Color.Black
        Me.cmbAttivita.FormattingEnabled = True
        resources.ApplyResources(Me.cmbAttivita, "cmbAttivita")
        Me.cmbAttivita.Name = "cmbAttivita"
        Me.cmbAttivita.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'PanelPersonePresenza
        '
        resources.ApplyResources(Me.PanelPersonePresenza, "PanelPersonePresenza")
        Me.PanelPersonePresenza.Controls.Add(Me.cmbNumeroGiorni)
        Me.PanelPersonePresenza.Controls.Add(Me.Griglia)
        Me.PanelPersonePresenza.Controls.Add(Me.Label5)
        Me.PanelPersonePresenza.Controls.Add(Me.Label4)
        Me.PanelPersonePresenza.Name = "PanelPersonePresenza"
        '
        'cmbNumeroGiorni
        '
        resources.ApplyResources(Me.cmbNumeroGiorni, "cmbNumeroGiorni")
        Me.cmbNumeroGiorni.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.cmbNumeroGiorni.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbNumeroGiorni.Name = "cmbNumeroGiorni"
        Me.cmbNumeroGiorni.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Griglia
        '
        Me.Griglia.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.Griglia.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Griglia.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.Griglia.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Griglia.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Griglia.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Griglia.DefaultRowHeight = 21
        Me.Griglia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Griglia.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.Griglia.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Me.Griglia.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.Griglia, "Griglia")
        Me.Griglia.Name = "Griglia"
        Me.Griglia.OptimizeInsertRemoveCells = True
        Me.Griglia.Properties.BackgroundColor = System.Drawing.Color.White
        Me.Griglia.Properties.ColHeaders = False
        Me.Griglia.Properties.RowHeaders = False
        Me.Griglia.RowCount = 2
        Me.Griglia.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Griglia.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.Griglia.ShowColumnHeaders = False
        Me.Griglia.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Griglia.ShowRowHeaders = False
        Me.Griglia.SmartSizeBox = False
        Me.Griglia.ThemeName = "Office2007Silver"
        Me.Griglia.ThemesEnabled = True
        Me.Griglia.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'PanelGint
        '
        resources.ApplyResources(Me.PanelGint, "PanelGint")
        Me.PanelGint.Controls.Add(Me.chkRepeat)
        Me.PanelGint.Controls.Add(Me.txtQInt)
        Me.PanelGint.Controls.Add(Me.Label6)
        Me.PanelGint.Controls.Add(Me.Label7)
        Me.PanelGint.Name = "PanelGint"
        '
        'chkRepeat
        '
        resources.ApplyResources(Me.chkRepeat, "chkRepeat")
        '
        '
        '
        Me.chkRepeat.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtQInt
        '
        Me.txtQInt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.txtQInt, "txtQInt")
        Me.txtQInt.Name = "txtQInt"
        Me.txtQInt.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numero_senza_separatore_migliaia
        Me.txtQInt.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NonArrotondare
        Me.txtQInt.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Intero
        Me.txtQInt.ValoreMaxValidazione = 0.0R
        Me.txtQInt.ValoreMinValidazione = 0.0R
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'PanelApparecchi
        '
        resources.ApplyResources(Me.PanelApparecchi, "PanelApparecchi")
        Me.PanelApparecchi.Controls.Add(Me.GridApparecchi)
        Me.PanelApparecchi.Name = "PanelApparecchi"
        '
        'GridApparecchi
        '
        Me.GridApparecchi.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridApparecchi.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridApparecchi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.GridApparecchi.ColCount = 3
        Me.GridApparecchi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridApparecchi.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridApparecchi.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridApparecchi.DefaultRowHeight = 21
        Me.GridApparecchi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridApparecchi.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridApparecchi.HScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        Me.GridApparecchi.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        resources.ApplyResources(Me.GridApparecchi, "GridApparecchi")
        Me.GridApparecchi.Name = "GridApparecchi"
        Me.GridApparecchi.OptimizeInsertRemoveCells = True
        Me.GridApparecchi.Properties.BackgroundColor = System.Drawing.Color.White
        Me.GridApparecchi.Properties.RowHeaders = False
        Me.GridApparecchi.RowCount = 6
        Me.GridApparecchi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridApparecchi.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridApparecchi.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridApparecchi.ShowRowHeaders = False
        Me.GridApparecchi.SmartSizeBox = False
        Me.GridApparecchi.ThemeName = "Office2007Silver"
        Me.GridApparecchi.ThemesEnabled = True
        Me.GridApparecchi.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelPersoneTitolo
        '
        resources.ApplyResources(Me.PanelPersoneTitolo, "PanelPersoneTitolo")
        Me.PanelPersoneTitolo.Controls.Add(Me.Label10)
        Me.PanelPersoneTitolo.Name = "PanelPersoneTitolo"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Name = "Label10"
        '
        'PanelApparecchiTitolo
        '
        resources.ApplyResources(Me.PanelApparecchiTitolo, "PanelApparecchiTitolo")
        Me.PanelApparecchiTitolo.Controls.Add(Me.Label9)
        Me.PanelApparecchiTitolo.Name = "PanelApparecchiTitolo"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Name = "Label9"
        '
        'PanelPersoneTemp
        '
        resources.ApplyResources(Me.PanelPersoneTemp, "PanelPersoneTemp")
        Me.PanelPersoneTemp.Controls.Add(Me.txtTemperatura)
        Me.PanelPersoneTemp.Controls.Add(Me.Label8)
        Me.PanelPersoneTemp.Name = "PanelPersoneTemp"
        '
        'txtTemperatura
        '
        Me.txtTemperatura.DecimalPlaces = 1
        resources.ApplyResources(Me.txtTemperatura, "txtTemperatura")
        Me.txtTemperatura.Minimum = New Decimal(New Integer() {20, 0, 0, -2147483648})
        Me.txtTemperatura.Name = "txtTemperatura"
        Me.txtTemperatura.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Name = "Label8"
        '
        'ctrApportiInterni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelGint)
        Me.Controls.Add(Me.PanelApparecchi)
        Me.Controls.Add(Me.PanelApparecchiTitolo)
        Me.Controls.Add(Me.PanelPersonePresenza)
        Me.Controls.Add(Me.PanelPersoneTemp)
        Me.Controls.Add(Me.PanelPersone)
        Me.Controls.Add(Me.PanelPersoneTitolo)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "ctrApportiInterni"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelPersone.ResumeLayout(False)
        Me.PanelPersone.PerformLayout()
        CType(Me.txtNumeroPersone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPersonePresenza.ResumeLayout(False)
        Me.PanelPersonePresenza.PerformLayout()
        CType(Me.cmbNumeroGiorni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGint.ResumeLayout(False)
        Me.PanelGint.PerformLayout()
        Me.PanelApparecchi.ResumeLayout(False)
        CType(Me.GridApparecchi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPersoneTitolo.ResumeLayout(False)
        Me.PanelPersoneTitolo.PerformLayout()
        Me.PanelApparecchiTitolo.ResumeLayout(False)
        Me.PanelApparecchiTitolo.PerformLayout()
        Me.PanelPersoneTemp.ResumeLayout(False)
        Me.PanelPersoneTemp.PerformLayout()
        CType(Me.txtTemperatura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents PanelTop As System.Windows.Forms.Panel
    Private WithEvents cmbScelta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents PanelPersone As System.Windows.Forms.Panel
    Friend WithEvents txtNumeroPersone As System.Windows.Forms.NumericUpDown
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents cmbTipoCalcoloPersone As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbAttivita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkCont As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkOcc As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents PanelPersonePresenza As System.Windows.Forms.Panel
    Friend WithEvents cmbNumeroGiorni As System.Windows.Forms.NumericUpDown
    Private WithEvents Griglia As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Private WithEvents PanelGint As System.Windows.Forms.Panel
    Private WithEvents txtQInt As RensaTra.Controlli.LogicalTextBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents PanelApparecchi As System.Windows.Forms.Panel
    Private WithEvents GridApparecchi As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents chkRepeat As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelPersoneTitolo As System.Windows.Forms.Panel
    Private WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PanelApparecchiTitolo As System.Windows.Forms.Panel
    Private WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelPersoneTemp As System.Windows.Forms.Panel
    Friend WithEvents txtTemperatura As System.Windows.Forms.NumericUpDown
    Private WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
