<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAcustica_RispostaInFrequenza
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAcustica_RispostaInFrequenza))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridRangeStyle1 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle2 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle3 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle4 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle5 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle6 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle7 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Dim GridRangeStyle8 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GridControl2 = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.PanelBande = New System.Windows.Forms.Panel
        Me.cmbTipoBande = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.PanelTitolo = New System.Windows.Forms.Panel
        Me.btnCalcolaInFrequenza = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.pctGrafico = New System.Windows.Forms.PictureBox
        Me.PanelCCtr = New System.Windows.Forms.Panel
        Me.txtCl = New System.Windows.Forms.TextBox
        Me.lblCoefficienteCl_um = New System.Windows.Forms.Label
        Me.lblCoefficienteCl = New System.Windows.Forms.Label
        Me.txtCtr = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtC = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBande.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        CType(Me.pctGrafico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCCtr.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GridControl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelBande)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelTitolo)
        resources.ApplyResources(Me.SplitContainer1.Panel1, "SplitContainer1.Panel1")
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pctGrafico)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelCCtr)
        '
        'GridControl2
        '
        Me.GridControl2.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell Or Syncfusion.Windows.Forms.Grid.GridCellActivateAction.SelectAll
        Me.GridControl2.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = False
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = False
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Bold = False
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        Me.GridControl2.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridControl2.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridControl2.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridControl2.DefaultRowHeight = 20
        resources.ApplyResources(Me.GridControl2, "GridControl2")
        Me.GridControl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridControl2.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Office2007
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Office2007ScrollBars = True
        Me.GridControl2.Office2007ScrollBarsColorScheme = Syncfusion.Windows.Forms.Office2007ColorScheme.Silver
        Me.GridControl2.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        GridRangeStyle1.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle1.StyleInfo.Font.Bold = False
        GridRangeStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle1.StyleInfo.Font.Italic = False
        GridRangeStyle1.StyleInfo.Font.Size = 8.25!
        GridRangeStyle1.StyleInfo.Font.Strikeout = False
        GridRangeStyle1.StyleInfo.Font.Underline = False
        GridRangeStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle2.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle2.StyleInfo.Font.Bold = False
        GridRangeStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle2.StyleInfo.Font.Italic = False
        GridRangeStyle2.StyleInfo.Font.Size = 8.25!
        GridRangeStyle2.StyleInfo.Font.Strikeout = False
        GridRangeStyle2.StyleInfo.Font.Underline = False
        GridRangeStyle2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle3.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle3.StyleInfo.Font.Bold = False
        GridRangeStyle3.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle3.StyleInfo.Font.Italic = False
        GridRangeStyle3.StyleInfo.Font.Size = 8.25!
        GridRangeStyle3.StyleInfo.Font.Strikeout = False
        GridRangeStyle3.StyleInfo.Font.Underline = False
        GridRangeStyle3.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle4.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle4.StyleInfo.Font.Bold = False
        GridRangeStyle4.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle4.StyleInfo.Font.Italic = False
        GridRangeStyle4.StyleInfo.Font.Size = 8.25!
        GridRangeStyle4.StyleInfo.Font.Strikeout = False
        GridRangeStyle4.StyleInfo.Font.Underline = False
        GridRangeStyle4.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle5.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle5.StyleInfo.Font.Bold = False
        GridRangeStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle5.StyleInfo.Font.Italic = False
        GridRangeStyle5.StyleInfo.Font.Size = 8.25!
        GridRangeStyle5.StyleInfo.Font.Strikeout = False
        GridRangeStyle5.StyleInfo.Font.Underline = False
        GridRangeStyle5.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle6.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle6.StyleInfo.Font.Bold = False
        GridRangeStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle6.StyleInfo.Font.Italic = False
        GridRangeStyle6.StyleInfo.Font.Size = 8.25!
        GridRangeStyle6.StyleInfo.Font.Strikeout = False
        GridRangeStyle6.StyleInfo.Font.Underline = False
        GridRangeStyle6.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle7.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle7.StyleInfo.Font.Bold = False
        GridRangeStyle7.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle7.StyleInfo.Font.Italic = False
        GridRangeStyle7.StyleInfo.Font.Size = 8.25!
        GridRangeStyle7.StyleInfo.Font.Strikeout = False
        GridRangeStyle7.StyleInfo.Font.Underline = False
        GridRangeStyle7.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        GridRangeStyle8.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.EmptyRange
        GridRangeStyle8.StyleInfo.Font.Bold = False
        GridRangeStyle8.StyleInfo.Font.Facename = "Tahoma"
        GridRangeStyle8.StyleInfo.Font.Italic = False
        GridRangeStyle8.StyleInfo.Font.Size = 8.25!
        GridRangeStyle8.StyleInfo.Font.Strikeout = False
        GridRangeStyle8.StyleInfo.Font.Underline = False
        GridRangeStyle8.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.GridControl2.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle1, GridRangeStyle2, GridRangeStyle3, GridRangeStyle4, GridRangeStyle5, GridRangeStyle6, GridRangeStyle7, GridRangeStyle8})
        Me.GridControl2.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.GridControl2.SmartSizeBox = False
        Me.GridControl2.UseRightToLeftCompatibleTextBox = True
        Me.GridControl2.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'PanelBande
        '
        resources.ApplyResources(Me.PanelBande, "PanelBande")
        Me.PanelBande.Controls.Add(Me.cmbTipoBande)
        Me.PanelBande.Name = "PanelBande"
        '
        'cmbTipoBande
        '
        resources.ApplyResources(Me.cmbTipoBande, "cmbTipoBande")
        Me.cmbTipoBande.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoBande.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoBande.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoBande.FormattingEnabled = True
        Me.cmbTipoBande.Items.AddRange(New Object() {resources.GetString("cmbTipoBande.Items"), resources.GetString("cmbTipoBande.Items1")})
        Me.cmbTipoBande.Name = "cmbTipoBande"
        '
        'PanelTitolo
        '
        resources.ApplyResources(Me.PanelTitolo, "PanelTitolo")
        Me.PanelTitolo.Controls.Add(Me.btnCalcolaInFrequenza)
        Me.PanelTitolo.Controls.Add(Me.Label22)
        Me.PanelTitolo.Name = "PanelTitolo"
        '
        'btnCalcolaInFrequenza
        '
        resources.ApplyResources(Me.btnCalcolaInFrequenza, "btnCalcolaInFrequenza")
        Me.btnCalcolaInFrequenza.Name = "btnCalcolaInFrequenza"
        Me.btnCalcolaInFrequenza.UseVisualStyleBackColor = False
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'pctGrafico
        '
        resources.ApplyResources(Me.pctGrafico, "pctGrafico")
        Me.pctGrafico.Name = "pctGrafico"
        Me.pctGrafico.TabStop = False
        '
        'PanelCCtr
        '
        resources.ApplyResources(Me.PanelCCtr, "PanelCCtr")
        Me.PanelCCtr.Controls.Add(Me.txtCl)
        Me.PanelCCtr.Controls.Add(Me.lblCoefficienteCl_um)
        Me.PanelCCtr.Controls.Add(Me.lblCoefficienteCl)
        Me.PanelCCtr.Controls.Add(Me.txtCtr)
        Me.PanelCCtr.Controls.Add(Me.Label35)
        Me.PanelCCtr.Controls.Add(Me.Label36)
        Me.PanelCCtr.Controls.Add(Me.txtC)
        Me.PanelCCtr.Controls.Add(Me.Label27)
        Me.PanelCCtr.Controls.Add(Me.Label30)
        Me.PanelCCtr.Name = "PanelCCtr"
        '
        'txtCl
        '
        resources.ApplyResources(Me.txtCl, "txtCl")
        Me.txtCl.Name = "txtCl"
        Me.txtCl.ReadOnly = True
        '
        'lblCoefficienteCl_um
        '
        resources.ApplyResources(Me.lblCoefficienteCl_um, "lblCoefficienteCl_um")
        Me.lblCoefficienteCl_um.Name = "lblCoefficienteCl_um"
        '
        'lblCoefficienteCl
        '
        resources.ApplyResources(Me.lblCoefficienteCl, "lblCoefficienteCl")
        Me.lblCoefficienteCl.Name = "lblCoefficienteCl"
        '
        'txtCtr
        '
        resources.ApplyResources(Me.txtCtr, "txtCtr")
        Me.txtCtr.Name = "txtCtr"
        Me.txtCtr.ReadOnly = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txtC
        '
        resources.ApplyResources(Me.txtC, "txtC")
        Me.txtC.Name = "txtC"
        Me.txtC.ReadOnly = True
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'ctrAcustica_RispostaInFrequenza
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrAcustica_RispostaInFrequenza"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBande.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        CType(Me.pctGrafico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCCtr.ResumeLayout(False)
        Me.PanelCCtr.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCl As System.Windows.Forms.TextBox
    Friend WithEvents lblCoefficienteCl_um As System.Windows.Forms.Label
    Friend WithEvents lblCoefficienteCl As System.Windows.Forms.Label
    Friend WithEvents txtCtr As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pctGrafico As System.Windows.Forms.PictureBox
    Friend WithEvents PanelBande As System.Windows.Forms.Panel
    Friend WithEvents cmbTipoBande As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GridControl2 As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents btnCalcolaInFrequenza As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents PanelCCtr As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
