<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAbacoPonti_SuisseEnergie
    Inherits System.Windows.Forms.UserControl

    'Control esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Control.
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Control.
    'Si può modificare in Progettazione Control.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAbacoPonti_SuisseEnergie))
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.gridPsi = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUPar = New System.Windows.Forms.TextBox()
        Me.txtUCalc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUSol = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMateriale = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblTabY = New DevComponents.DotNetBar.LabelX()
        Me.lblTabX = New DevComponents.DotNetBar.LabelX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbStru1 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cmbStru2 = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.gridMagg = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabelPDF = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelU = New System.Windows.Forms.Panel()
        Me.PanelMateriale = New System.Windows.Forms.Panel()
        Me.PanelMagg = New System.Windows.Forms.Panel()
        CType(Me.gridPsi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMagg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelU.SuspendLayout()
        Me.PanelMateriale.SuspendLayout()
        Me.PanelMagg.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridBaseStyle1
        '
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle2
        '
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle3
        '
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle4
        '
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        '
        'gridPsi
        '
        Me.gridPsi.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridPsi.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridPsi, "gridPsi")
        Me.gridPsi.Name = "gridPsi"
        Me.gridPsi.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridPsi.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridPsi.SmartSizeBox = False
        Me.gridPsi.UseRightToLeftCompatibleTextBox = True
        Me.gridPsi.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ChartControl1
        '
        Me.ChartControl1.BorderAppearance.BaseColor = System.Drawing.Color.Silver
        Me.ChartControl1.BorderAppearance.FrameThickness = New Syncfusion.Windows.Forms.Chart.ChartThickness(1.0!, 1.0!, 1.0!, 1.0!)
        Me.ChartControl1.BorderAppearance.Interior.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.ChartControl1.BorderAppearance.Interior.Width = 1!
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.DataSourceName = "[none]"
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.Margin = CType(resources.GetObject("ChartControl1.Legend.Margin"), System.Windows.Forms.Padding)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.[Default]
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.TableLayoutPanel1.SetRowSpan(Me.ChartControl1, 2)
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtUPar
        '
        resources.ApplyResources(Me.txtUPar, "txtUPar")
        Me.txtUPar.Name = "txtUPar"
        '
        'txtUCalc
        '
        resources.ApplyResources(Me.txtUCalc, "txtUCalc")
        Me.txtUCalc.Name = "txtUCalc"
        Me.txtUCalc.ReadOnly = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Name = "Label4"
        '
        'txtUSol
        '
        resources.ApplyResources(Me.txtUSol, "txtUSol")
        Me.txtUSol.Name = "txtUSol"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbMateriale
        '
        resources.ApplyResources(Me.cmbMateriale, "cmbMateriale")
        Me.cmbMateriale.DisplayMember = "Text"
        Me.cmbMateriale.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriale.ForeColor = System.Drawing.Color.Black
        Me.cmbMateriale.FormattingEnabled = True
        Me.cmbMateriale.Name = "cmbMateriale"
        Me.cmbMateriale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'lblTabY
        '
        '
        '
        '
        Me.lblTabY.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabY.BackgroundStyle.BorderBottomWidth = 1
        Me.lblTabY.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.lblTabY.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabY.BackgroundStyle.BorderLeftWidth = 1
        Me.lblTabY.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabY.BackgroundStyle.BorderRightWidth = 1
        Me.lblTabY.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabY.BackgroundStyle.BorderTopWidth = 1
        Me.lblTabY.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTabY, "lblTabY")
        Me.lblTabY.Name = "lblTabY"
        Me.TableLayoutPanel1.SetRowSpan(Me.lblTabY, 2)
        Me.lblTabY.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblTabY.TextOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.lblTabY.VerticalTextTopUp = False
        '
        'lblTabX
        '
        '
        '
        '
        Me.lblTabX.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabX.BackgroundStyle.BorderBottomWidth = 1
        Me.lblTabX.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.lblTabX.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabX.BackgroundStyle.BorderLeftWidth = 1
        Me.lblTabX.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabX.BackgroundStyle.BorderRightWidth = 1
        Me.lblTabX.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblTabX.BackgroundStyle.BorderTopWidth = 1
        Me.lblTabX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.lblTabX, "lblTabX")
        Me.lblTabX.Name = "lblTabX"
        Me.lblTabX.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lblTabX.VerticalTextTopUp = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Name = "Label6"
        '
        'cmbStru1
        '
        resources.ApplyResources(Me.cmbStru1, "cmbStru1")
        Me.cmbStru1.DisplayMember = "Text"
        Me.cmbStru1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStru1.EnablePopupResize = False
        Me.cmbStru1.ForeColor = System.Drawing.Color.Black
        Me.cmbStru1.FormattingEnabled = True
        Me.cmbStru1.Name = "cmbStru1"
        Me.cmbStru1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'cmbStru2
        '
        resources.ApplyResources(Me.cmbStru2, "cmbStru2")
        Me.cmbStru2.DisplayMember = "Text"
        Me.cmbStru2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbStru2.ForeColor = System.Drawing.Color.Black
        Me.cmbStru2.FormattingEnabled = True
        Me.cmbStru2.Name = "cmbStru2"
        Me.cmbStru2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'GridBaseStyle5
        '
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        '
        'GridBaseStyle6
        '
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        '
        'GridBaseStyle7
        '
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        '
        'GridBaseStyle8
        '
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        '
        'gridMagg
        '
        Me.gridMagg.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.TableLayoutPanel1.SetColumnSpan(Me.gridMagg, 3)
        Me.gridMagg.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridMagg, "gridMagg")
        Me.gridMagg.Name = "gridMagg"
        Me.gridMagg.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridMagg.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridMagg.SmartSizeBox = False
        Me.gridMagg.UseRightToLeftCompatibleTextBox = True
        Me.gridMagg.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.AutoEllipsis = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'LinkLabelPDF
        '
        resources.ApplyResources(Me.LinkLabelPDF, "LinkLabelPDF")
        Me.LinkLabelPDF.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelPDF.Name = "LinkLabelPDF"
        Me.LinkLabelPDF.TabStop = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ChartControl1, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTabX, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.gridPsi, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelU, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTabY, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMateriale, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelMagg, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.gridMagg, 0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.LinkLabelPDF)
        Me.Panel2.Name = "Panel2"
        '
        'PanelU
        '
        resources.ApplyResources(Me.PanelU, "PanelU")
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelU, 3)
        Me.PanelU.Controls.Add(Me.Label4)
        Me.PanelU.Controls.Add(Me.Label9)
        Me.PanelU.Controls.Add(Me.txtUCalc)
        Me.PanelU.Name = "PanelU"
        '
        'PanelMateriale
        '
        resources.ApplyResources(Me.PanelMateriale, "PanelMateriale")
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelMateriale, 3)
        Me.PanelMateriale.Controls.Add(Me.Label10)
        Me.PanelMateriale.Controls.Add(Me.Label1)
        Me.PanelMateriale.Controls.Add(Me.Label7)
        Me.PanelMateriale.Controls.Add(Me.Label8)
        Me.PanelMateriale.Controls.Add(Me.txtUPar)
        Me.PanelMateriale.Controls.Add(Me.cmbStru2)
        Me.PanelMateriale.Controls.Add(Me.Label5)
        Me.PanelMateriale.Controls.Add(Me.cmbStru1)
        Me.PanelMateriale.Controls.Add(Me.txtUSol)
        Me.PanelMateriale.Controls.Add(Me.cmbMateriale)
        Me.PanelMateriale.Name = "PanelMateriale"
        '
        'PanelMagg
        '
        resources.ApplyResources(Me.PanelMagg, "PanelMagg")
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelMagg, 3)
        Me.PanelMagg.Controls.Add(Me.Label3)
        Me.PanelMagg.Controls.Add(Me.Label2)
        Me.PanelMagg.Name = "PanelMagg"
        '
        'ctrAbacoPonti_SuisseEnergie
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrAbacoPonti_SuisseEnergie"
        CType(Me.gridPsi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMagg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelU.ResumeLayout(False)
        Me.PanelU.PerformLayout()
        Me.PanelMateriale.ResumeLayout(False)
        Me.PanelMateriale.PerformLayout()
        Me.PanelMagg.ResumeLayout(False)
        Me.PanelMagg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridPsi As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUPar As System.Windows.Forms.TextBox
    Friend WithEvents txtUCalc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUSol As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMateriale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblTabY As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblTabX As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbStru1 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbStru2 As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents gridMagg As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelPDF As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelMateriale As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelU As System.Windows.Forms.Panel
    Friend WithEvents PanelMagg As System.Windows.Forms.Panel
End Class
