<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiagnosi_n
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmDiagnosi_n))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.OK_Button = New Button()
        Me.Cancel_Button = New Button()
        Me.gridFinestre = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label1 = New Label()
        Me.Label2 = New Label()
        Me.Label3 = New Label()
        Me.PanelSerramenti = New Panel()
        Me.chkRepeat = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtn = New NumericUpDown()
        Me.lblTitolo = New Label()
        Me.cmbTipo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gridFinestre, ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSerramenti.SuspendLayout()
        CType(Me.txtn, ComponentModel.ISupportInitialize).BeginInit()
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
        'gridFinestre
        '
        Me.gridFinestre.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.gridFinestre.AllowDrop = True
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
        Me.gridFinestre.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridFinestre.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridFinestre.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
                    Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.gridFinestre.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridFinestre.DefaultRowHeight = 18
        resources.ApplyResources(Me.gridFinestre, "gridFinestre")
        Me.gridFinestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridFinestre.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.gridFinestre.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridFinestre.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridFinestre.Name = "gridFinestre"
        Me.gridFinestre.OptimizeInsertRemoveCells = True
        Me.gridFinestre.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridFinestre.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridFinestre.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.gridFinestre.SmartSizeBox = False
        Me.gridFinestre.ThemeName = "Office2007Silver"
        Me.gridFinestre.ThemesEnabled = True
        Me.gridFinestre.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'PanelSerramenti
        '
        Me.PanelSerramenti.Controls.Add(Me.gridFinestre)
        resources.ApplyResources(Me.PanelSerramenti, "PanelSerramenti")
        Me.PanelSerramenti.Name = "PanelSerramenti"
        '
        'chkRepeat
        '
        resources.ApplyResources(Me.chkRepeat, "chkRepeat")
        '
        '
        '
        Me.chkRepeat.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'txtn
        '
        Me.txtn.DecimalPlaces = 3
        resources.ApplyResources(Me.txtn, "txtn")
        Me.txtn.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtn.Name = "txtn"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.DrawMode = DrawMode.OwnerDrawFixed
        Me.cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTipo, "cmbTipo")
        Me.cmbTipo.ForeColor = System.Drawing.Color.Black
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'frmDiagnosi_n
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.chkRepeat)
        Me.Controls.Add(Me.txtn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.PanelSerramenti)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDiagnosi_n"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.gridFinestre, ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSerramenti.ResumeLayout(False)
        CType(Me.txtn, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents gridFinestre As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PanelSerramenti As Panel
    Friend WithEvents chkRepeat As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtn As NumericUpDown
    Friend WithEvents lblTitolo As Label
    Friend WithEvents cmbTipo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label4 As Label
End Class
