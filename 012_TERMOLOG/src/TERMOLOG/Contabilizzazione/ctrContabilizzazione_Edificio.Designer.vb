Namespace TERMOLOG.Contabilizzazione
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrContabilizzazione_Edificio
    Inherits System.Windows.Forms.UserControl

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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle9 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle10 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle11 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle12 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrContabilizzazione_Edificio))
        Dim GridBaseStyle13 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle14 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle15 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle16 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Me.gridFabbisogni = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.gridMIll = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.Label6 = New System.Windows.Forms.Label
        Me.GridContacalorie = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ExpandablePanelContatori = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmbPosizioneContabilizzatoreH = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.chkContabilizzatoreH = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.chkContabilizzatoreW = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkContabilizzatoreC = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkContabilizzatoreV = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cmbPosizioneContabilizzatoreW = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbPosizioneContabilizzatoreC = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cmbPosizioneContabilizzatoreV = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ExpandablePanelAltro = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.WarningBox1 = New DevComponents.DotNetBar.Controls.WarningBox
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.ExpandablePanelMillesimi = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.ExpandablePanelContaCalorie = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ExpandablePanelPTub = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.gridPTub = New Syncfusion.Windows.Forms.Grid.GridControl
        CType(Me.gridFabbisogni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMIll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridContacalorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelContatori.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanelAltro.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ExpandablePanelMillesimi.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExpandablePanelContaCalorie.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.ExpandablePanelPTub.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.gridPTub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridFabbisogni
        '
        Me.gridFabbisogni.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell
        Me.gridFabbisogni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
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
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridFabbisogni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridFabbisogni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridFabbisogni.Location = New System.Drawing.Point(18, 61)
        Me.gridFabbisogni.Name = "gridFabbisogni"
        Me.gridFabbisogni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridFabbisogni.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValue
        Me.gridFabbisogni.Size = New System.Drawing.Size(679, 77)
        Me.gridFabbisogni.SmartSizeBox = False
        Me.gridFabbisogni.TabIndex = 10
        Me.gridFabbisogni.Text = "GridControl1"
        Me.gridFabbisogni.UseRightToLeftCompatibleTextBox = True
        '
        'gridMIll
        '
        Me.gridMIll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridBaseStyle5.Name = "Header"
        GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.CellType = "Header"
        GridBaseStyle5.StyleInfo.Font.Bold = True
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle7.Name = "Column Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridMIll.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridMIll.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridMIll.Location = New System.Drawing.Point(18, 60)
        Me.gridMIll.Name = "gridMIll"
        Me.gridMIll.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridMIll.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValue
        Me.gridMIll.Size = New System.Drawing.Size(679, 76)
        Me.gridMIll.SmartSizeBox = False
        Me.gridMIll.TabIndex = 11
        Me.gridMIll.Text = "GridControl1"
        Me.gridMIll.UseRightToLeftCompatibleTextBox = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(15, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(347, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Fabbisogno ideale di energia termica utile della singola unità immobiliare"
        '
        'GridContacalorie
        '
        Me.GridContacalorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridBaseStyle9.Name = "Header"
        GridBaseStyle9.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle9.StyleInfo.CellType = "Header"
        GridBaseStyle9.StyleInfo.Font.Bold = True
        GridBaseStyle9.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle9.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle10.Name = "Standard"
        GridBaseStyle10.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle10.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle11.Name = "Column Header"
        GridBaseStyle11.StyleInfo.BaseStyle = "Header"
        GridBaseStyle11.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle12.Name = "Row Header"
        GridBaseStyle12.StyleInfo.BaseStyle = "Header"
        GridBaseStyle12.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle12.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.GridContacalorie.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle9, GridBaseStyle10, GridBaseStyle11, GridBaseStyle12})
        Me.GridContacalorie.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridContacalorie.Location = New System.Drawing.Point(18, 32)
        Me.GridContacalorie.Name = "GridContacalorie"
        Me.GridContacalorie.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.GridContacalorie.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValue
        Me.GridContacalorie.Size = New System.Drawing.Size(679, 79)
        Me.GridContacalorie.SmartSizeBox = False
        Me.GridContacalorie.TabIndex = 11
        Me.GridContacalorie.Text = "GridControl1"
        Me.GridContacalorie.UseRightToLeftCompatibleTextBox = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(91, 362)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.FlowLayoutPanel1.TabIndex = 39
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(18, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(96, 28)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Codici contacalorie"
        '
        'ExpandablePanelContatori
        '
        Me.ExpandablePanelContatori.AutoSize = True
        Me.ExpandablePanelContatori.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelContatori.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelContatori.Controls.Add(Me.Panel1)
        Me.ExpandablePanelContatori.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelContatori.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelContatori.HideControlsWhenCollapsed = True
        Me.ExpandablePanelContatori.Location = New System.Drawing.Point(15, 15)
        Me.ExpandablePanelContatori.Name = "ExpandablePanelContatori"
        Me.ExpandablePanelContatori.Size = New System.Drawing.Size(801, 275)
        '
        '
        '
        Me.ExpandablePanelContatori.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContatori.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContatori.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelContatori.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelContatori.Style.GradientAngle = 90
        Me.ExpandablePanelContatori.TabIndex = 40
        '
        '
        '
        Me.ExpandablePanelContatori.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContatori.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContatori.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelContatori.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelContatori.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelContatori.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelContatori.TitleText = "Contacalorie"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel1.Size = New System.Drawing.Size(801, 249)
        Me.Panel1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Seleziona per ogni servizio se è presente un contatore individuale."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.contatori01
        Me.PictureBox1.Location = New System.Drawing.Point(495, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(313, 223)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPosizioneContabilizzatoreH, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkContabilizzatoreH, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chkContabilizzatoreW, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkContabilizzatoreC, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkContabilizzatoreV, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPosizioneContabilizzatoreW, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPosizioneContabilizzatoreC, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbPosizioneContabilizzatoreV, 2, 3)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(18, 41)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(451, 108)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.Image = My.Resources.Resources.appartamento_16
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(3, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'cmbPosizioneContabilizzatoreH
        '
        Me.cmbPosizioneContabilizzatoreH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbPosizioneContabilizzatoreH.DisplayMember = "Text"
        Me.cmbPosizioneContabilizzatoreH.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneContabilizzatoreH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneContabilizzatoreH.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneContabilizzatoreH.FormattingEnabled = True
        Me.cmbPosizioneContabilizzatoreH.ItemHeight = 15
        Me.cmbPosizioneContabilizzatoreH.Location = New System.Drawing.Point(157, 3)
        Me.cmbPosizioneContabilizzatoreH.Name = "cmbPosizioneContabilizzatoreH"
        Me.cmbPosizioneContabilizzatoreH.Size = New System.Drawing.Size(291, 21)
        Me.cmbPosizioneContabilizzatoreH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneContabilizzatoreH.TabIndex = 5
        Me.cmbPosizioneContabilizzatoreH.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox3.Image = My.Resources.Resources.appartamento_16
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(3, 32)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'chkContabilizzatoreH
        '
        Me.chkContabilizzatoreH.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkContabilizzatoreH.AutoSize = True
        '
        '
        '
        Me.chkContabilizzatoreH.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContabilizzatoreH.Location = New System.Drawing.Point(25, 5)
        Me.chkContabilizzatoreH.Name = "chkContabilizzatoreH"
        Me.chkContabilizzatoreH.Size = New System.Drawing.Size(124, 16)
        Me.chkContabilizzatoreH.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkContabilizzatoreH.TabIndex = 4
        Me.chkContabilizzatoreH.Text = "Servizio H: contatore"
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox4.Image = My.Resources.Resources.appartamento_16
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(3, 59)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 10
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox5.Image = My.Resources.Resources.appartamento_16
        Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox5.Location = New System.Drawing.Point(3, 86)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 11
        Me.PictureBox5.TabStop = False
        '
        'chkContabilizzatoreW
        '
        Me.chkContabilizzatoreW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkContabilizzatoreW.AutoSize = True
        '
        '
        '
        Me.chkContabilizzatoreW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContabilizzatoreW.Location = New System.Drawing.Point(25, 32)
        Me.chkContabilizzatoreW.Name = "chkContabilizzatoreW"
        Me.chkContabilizzatoreW.Size = New System.Drawing.Size(126, 16)
        Me.chkContabilizzatoreW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkContabilizzatoreW.TabIndex = 4
        Me.chkContabilizzatoreW.Text = "Servizio W: contatore"
        '
        'chkContabilizzatoreC
        '
        Me.chkContabilizzatoreC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkContabilizzatoreC.AutoSize = True
        '
        '
        '
        Me.chkContabilizzatoreC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContabilizzatoreC.Location = New System.Drawing.Point(25, 59)
        Me.chkContabilizzatoreC.Name = "chkContabilizzatoreC"
        Me.chkContabilizzatoreC.Size = New System.Drawing.Size(123, 16)
        Me.chkContabilizzatoreC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkContabilizzatoreC.TabIndex = 4
        Me.chkContabilizzatoreC.Text = "Servizio C: contatore"
        '
        'chkContabilizzatoreV
        '
        Me.chkContabilizzatoreV.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkContabilizzatoreV.AutoSize = True
        '
        '
        '
        Me.chkContabilizzatoreV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkContabilizzatoreV.Location = New System.Drawing.Point(25, 86)
        Me.chkContabilizzatoreV.Name = "chkContabilizzatoreV"
        Me.chkContabilizzatoreV.Size = New System.Drawing.Size(123, 16)
        Me.chkContabilizzatoreV.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chkContabilizzatoreV.TabIndex = 4
        Me.chkContabilizzatoreV.Text = "Servizio V: contatore"
        '
        'cmbPosizioneContabilizzatoreW
        '
        Me.cmbPosizioneContabilizzatoreW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbPosizioneContabilizzatoreW.DisplayMember = "Text"
        Me.cmbPosizioneContabilizzatoreW.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneContabilizzatoreW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneContabilizzatoreW.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneContabilizzatoreW.FormattingEnabled = True
        Me.cmbPosizioneContabilizzatoreW.ItemHeight = 15
        Me.cmbPosizioneContabilizzatoreW.Location = New System.Drawing.Point(157, 30)
        Me.cmbPosizioneContabilizzatoreW.Name = "cmbPosizioneContabilizzatoreW"
        Me.cmbPosizioneContabilizzatoreW.Size = New System.Drawing.Size(291, 21)
        Me.cmbPosizioneContabilizzatoreW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneContabilizzatoreW.TabIndex = 5
        Me.cmbPosizioneContabilizzatoreW.Visible = False
        '
        'cmbPosizioneContabilizzatoreC
        '
        Me.cmbPosizioneContabilizzatoreC.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbPosizioneContabilizzatoreC.DisplayMember = "Text"
        Me.cmbPosizioneContabilizzatoreC.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneContabilizzatoreC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneContabilizzatoreC.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneContabilizzatoreC.FormattingEnabled = True
        Me.cmbPosizioneContabilizzatoreC.ItemHeight = 15
        Me.cmbPosizioneContabilizzatoreC.Location = New System.Drawing.Point(157, 57)
        Me.cmbPosizioneContabilizzatoreC.Name = "cmbPosizioneContabilizzatoreC"
        Me.cmbPosizioneContabilizzatoreC.Size = New System.Drawing.Size(291, 21)
        Me.cmbPosizioneContabilizzatoreC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneContabilizzatoreC.TabIndex = 5
        Me.cmbPosizioneContabilizzatoreC.Visible = False
        '
        'cmbPosizioneContabilizzatoreV
        '
        Me.cmbPosizioneContabilizzatoreV.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbPosizioneContabilizzatoreV.DisplayMember = "Text"
        Me.cmbPosizioneContabilizzatoreV.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbPosizioneContabilizzatoreV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosizioneContabilizzatoreV.ForeColor = System.Drawing.Color.Black
        Me.cmbPosizioneContabilizzatoreV.FormattingEnabled = True
        Me.cmbPosizioneContabilizzatoreV.ItemHeight = 15
        Me.cmbPosizioneContabilizzatoreV.Location = New System.Drawing.Point(157, 84)
        Me.cmbPosizioneContabilizzatoreV.Name = "cmbPosizioneContabilizzatoreV"
        Me.cmbPosizioneContabilizzatoreV.Size = New System.Drawing.Size(291, 21)
        Me.cmbPosizioneContabilizzatoreV.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbPosizioneContabilizzatoreV.TabIndex = 5
        Me.cmbPosizioneContabilizzatoreV.Visible = False
        '
        'ExpandablePanelAltro
        '
        Me.ExpandablePanelAltro.AutoSize = True
        Me.ExpandablePanelAltro.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelAltro.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelAltro.Controls.Add(Me.Panel4)
        Me.ExpandablePanelAltro.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelAltro.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelAltro.HideControlsWhenCollapsed = True
        Me.ExpandablePanelAltro.Location = New System.Drawing.Point(15, 290)
        Me.ExpandablePanelAltro.Name = "ExpandablePanelAltro"
        Me.ExpandablePanelAltro.Size = New System.Drawing.Size(801, 234)
        '
        '
        '
        Me.ExpandablePanelAltro.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAltro.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAltro.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelAltro.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelAltro.Style.GradientAngle = 90
        Me.ExpandablePanelAltro.TabIndex = 40
        '
        '
        '
        Me.ExpandablePanelAltro.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelAltro.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelAltro.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelAltro.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelAltro.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelAltro.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelAltro.TitleText = "Fabbisogni ideali appartamenti"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.WarningBox1)
        Me.Panel4.Controls.Add(Me.LabelX1)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.gridFabbisogni)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel4.Size = New System.Drawing.Size(801, 208)
        Me.Panel4.TabIndex = 30
        '
        'WarningBox1
        '
        Me.WarningBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.WarningBox1.CloseButtonVisible = False
        Me.WarningBox1.ForeColor = System.Drawing.Color.Black
        Me.WarningBox1.Image = CType(resources.GetObject("WarningBox1.Image"), System.Drawing.Image)
        Me.WarningBox1.Location = New System.Drawing.Point(18, 148)
        Me.WarningBox1.Name = "WarningBox1"
        Me.WarningBox1.OptionsText = "Aiuto"
        Me.WarningBox1.Size = New System.Drawing.Size(696, 47)
        Me.WarningBox1.TabIndex = 37
        Me.WarningBox1.Text = "<b>Warning Box</b> control with <i>text-markup</i> support."
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(18, 11)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(764, 31)
        Me.LabelX1.TabIndex = 30
        Me.LabelX1.Text = resources.GetString("LabelX1.Text")
        Me.LabelX1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX1.WordWrap = True
        '
        'ExpandablePanelMillesimi
        '
        Me.ExpandablePanelMillesimi.AutoSize = True
        Me.ExpandablePanelMillesimi.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelMillesimi.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelMillesimi.Controls.Add(Me.Panel2)
        Me.ExpandablePanelMillesimi.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelMillesimi.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelMillesimi.HideControlsWhenCollapsed = True
        Me.ExpandablePanelMillesimi.Location = New System.Drawing.Point(15, 673)
        Me.ExpandablePanelMillesimi.Name = "ExpandablePanelMillesimi"
        Me.ExpandablePanelMillesimi.Size = New System.Drawing.Size(801, 175)
        '
        '
        '
        Me.ExpandablePanelMillesimi.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMillesimi.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMillesimi.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelMillesimi.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelMillesimi.Style.GradientAngle = 90
        Me.ExpandablePanelMillesimi.TabIndex = 47
        '
        '
        '
        Me.ExpandablePanelMillesimi.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelMillesimi.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelMillesimi.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelMillesimi.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelMillesimi.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelMillesimi.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelMillesimi.TitleText = "Millesimi"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.LabelX2)
        Me.Panel2.Controls.Add(Me.gridMIll)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel2.Size = New System.Drawing.Size(801, 149)
        Me.Panel2.TabIndex = 4
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(15, 3)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingTop = 15
        Me.LabelX2.Size = New System.Drawing.Size(764, 52)
        Me.LabelX2.TabIndex = 30
        Me.LabelX2.Text = resources.GetString("LabelX2.Text")
        Me.LabelX2.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX2.WordWrap = True
        '
        'ExpandablePanelContaCalorie
        '
        Me.ExpandablePanelContaCalorie.AutoSize = True
        Me.ExpandablePanelContaCalorie.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelContaCalorie.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelContaCalorie.Controls.Add(Me.Panel3)
        Me.ExpandablePanelContaCalorie.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelContaCalorie.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelContaCalorie.HideControlsWhenCollapsed = True
        Me.ExpandablePanelContaCalorie.Location = New System.Drawing.Point(15, 848)
        Me.ExpandablePanelContaCalorie.Name = "ExpandablePanelContaCalorie"
        Me.ExpandablePanelContaCalorie.Size = New System.Drawing.Size(801, 150)
        '
        '
        '
        Me.ExpandablePanelContaCalorie.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContaCalorie.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContaCalorie.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelContaCalorie.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelContaCalorie.Style.GradientAngle = 90
        Me.ExpandablePanelContaCalorie.TabIndex = 47
        '
        '
        '
        Me.ExpandablePanelContaCalorie.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelContaCalorie.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelContaCalorie.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelContaCalorie.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelContaCalorie.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelContaCalorie.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelContaCalorie.TitleText = "Codici contacalorie"
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.GridContacalorie)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel3.Size = New System.Drawing.Size(801, 124)
        Me.Panel3.TabIndex = 5
        '
        'ExpandablePanelPTub
        '
        Me.ExpandablePanelPTub.AutoSize = True
        Me.ExpandablePanelPTub.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanelPTub.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanelPTub.Controls.Add(Me.Panel5)
        Me.ExpandablePanelPTub.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanelPTub.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandablePanelPTub.HideControlsWhenCollapsed = True
        Me.ExpandablePanelPTub.Location = New System.Drawing.Point(15, 524)
        Me.ExpandablePanelPTub.Name = "ExpandablePanelPTub"
        Me.ExpandablePanelPTub.Size = New System.Drawing.Size(801, 149)
        '
        '
        '
        Me.ExpandablePanelPTub.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPTub.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPTub.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanelPTub.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanelPTub.Style.GradientAngle = 90
        Me.ExpandablePanelPTub.TabIndex = 60
        '
        '
        '
        Me.ExpandablePanelPTub.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanelPTub.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanelPTub.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanelPTub.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanelPTub.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanelPTub.TitleStyle.GradientAngle = 90
        Me.ExpandablePanelPTub.TitleText = "Consumi obbligati"
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.gridPTub)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 26)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel5.Size = New System.Drawing.Size(801, 123)
        Me.Panel5.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(18, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(90, 28)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Consumi obbligati"
        '
        'gridPTub
        '
        Me.gridPTub.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridBaseStyle13.Name = "Header"
        GridBaseStyle13.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle13.StyleInfo.CellType = "Header"
        GridBaseStyle13.StyleInfo.Font.Bold = True
        GridBaseStyle13.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle13.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle14.Name = "Standard"
        GridBaseStyle14.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle14.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle15.Name = "Column Header"
        GridBaseStyle15.StyleInfo.BaseStyle = "Header"
        GridBaseStyle15.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle16.Name = "Row Header"
        GridBaseStyle16.StyleInfo.BaseStyle = "Header"
        GridBaseStyle16.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle16.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridPTub.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle13, GridBaseStyle14, GridBaseStyle15, GridBaseStyle16})
        Me.gridPTub.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridPTub.Location = New System.Drawing.Point(18, 31)
        Me.gridPTub.Name = "gridPTub"
        Me.gridPTub.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridPTub.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeValue
        Me.gridPTub.Size = New System.Drawing.Size(679, 79)
        Me.gridPTub.SmartSizeBox = False
        Me.gridPTub.TabIndex = 30
        Me.gridPTub.Text = "GridControl1"
        Me.gridPTub.UseRightToLeftCompatibleTextBox = True
        '
        'ctrContabilizzazione_Edificio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ExpandablePanelContaCalorie)
        Me.Controls.Add(Me.ExpandablePanelMillesimi)
        Me.Controls.Add(Me.ExpandablePanelPTub)
        Me.Controls.Add(Me.ExpandablePanelAltro)
        Me.Controls.Add(Me.ExpandablePanelContatori)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ctrContabilizzazione_Edificio"
        Me.Padding = New System.Windows.Forms.Padding(15, 15, 0, 0)
        Me.Size = New System.Drawing.Size(816, 716)
        CType(Me.gridFabbisogni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMIll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridContacalorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelContatori.ResumeLayout(False)
        Me.ExpandablePanelContatori.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanelAltro.ResumeLayout(False)
        Me.ExpandablePanelAltro.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ExpandablePanelMillesimi.ResumeLayout(False)
        Me.ExpandablePanelMillesimi.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ExpandablePanelContaCalorie.ResumeLayout(False)
        Me.ExpandablePanelContaCalorie.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ExpandablePanelPTub.ResumeLayout(False)
        Me.ExpandablePanelPTub.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.gridPTub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridFabbisogni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents gridMIll As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GridContacalorie As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelContatori As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbPosizioneContabilizzatoreH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkContabilizzatoreH As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ExpandablePanelAltro As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkContabilizzatoreW As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents chkContabilizzatoreC As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkContabilizzatoreV As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbPosizioneContabilizzatoreW As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPosizioneContabilizzatoreC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPosizioneContabilizzatoreV As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelMillesimi As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ExpandablePanelContaCalorie As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanelPTub As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gridPTub As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents WarningBox1 As DevComponents.DotNetBar.Controls.WarningBox

End Class
End Namespace
