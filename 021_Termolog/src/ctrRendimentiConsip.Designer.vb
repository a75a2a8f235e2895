<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRendimentiConsip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRendimentiConsip))
        Dim HeaderStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.pnlAutonomo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Grid_Autonomo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlCentralizzato = New System.Windows.Forms.Panel()
        Me.txtGenerazione = New RensaTra.Controlli.LogicalTextBox()
        Me.lblGenerazione = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbDistribuzione = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtPiani = New System.Windows.Forms.NumericUpDown()
        Me.cmbMontanti = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblIsolamento = New System.Windows.Forms.Label()
        Me.lblMontanti = New System.Windows.Forms.Label()
        Me.lblPiani = New System.Windows.Forms.Label()
        Me.cmbIsolamento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.lblDistribuzione = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlAutonomo.SuspendLayout()
        CType(Me.Grid_Autonomo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCentralizzato.SuspendLayout()
        CType(Me.txtPiani, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAutonomo
        '
        Me.pnlAutonomo.Controls.Add(Me.Label2)
        Me.pnlAutonomo.Controls.Add(Me.Grid_Autonomo)
        Me.pnlAutonomo.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.pnlAutonomo, "pnlAutonomo")
        Me.pnlAutonomo.Name = "pnlAutonomo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Grid_Autonomo
        '
        Me.Grid_Autonomo.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.Grid_Autonomo.AllowDrop = True
        resources.ApplyResources(Me.Grid_Autonomo, "Grid_Autonomo")
        HeaderStyle1.Name = "Header"
        HeaderStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        HeaderStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        HeaderStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        HeaderStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        HeaderStyle1.StyleInfo.CellType = "Header"
        HeaderStyle1.StyleInfo.Font.Bold = True
        HeaderStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        HeaderStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "segoe ui"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Column Header"
        GridBaseStyle2.StyleInfo.BaseStyle = "Header"
        GridBaseStyle2.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.Grid_Autonomo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {HeaderStyle1, GridBaseStyle1, GridBaseStyle2, GridBaseStyle3})
        Me.Grid_Autonomo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Grid_Autonomo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Grid_Autonomo.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.Grid_Autonomo.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.Grid_Autonomo.DefaultRowHeight = 18
        Me.Grid_Autonomo.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.Grid_Autonomo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grid_Autonomo.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.Grid_Autonomo.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.Grid_Autonomo.Name = "Grid_Autonomo"
        Me.Grid_Autonomo.OptimizeInsertRemoveCells = True
        Me.Grid_Autonomo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Grid_Autonomo.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.Grid_Autonomo.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid_Autonomo.SmartSizeBox = False
        Me.Grid_Autonomo.ThemeName = "Office2007Silver"
        Me.Grid_Autonomo.ThemesEnabled = True
        Me.Grid_Autonomo.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'pnlCentralizzato
        '
        Me.pnlCentralizzato.Controls.Add(Me.txtGenerazione)
        Me.pnlCentralizzato.Controls.Add(Me.lblGenerazione)
        Me.pnlCentralizzato.Controls.Add(Me.Label5)
        Me.pnlCentralizzato.Controls.Add(Me.Label4)
        Me.pnlCentralizzato.Controls.Add(Me.cmbDistribuzione)
        Me.pnlCentralizzato.Controls.Add(Me.txtPiani)
        Me.pnlCentralizzato.Controls.Add(Me.cmbMontanti)
        Me.pnlCentralizzato.Controls.Add(Me.lblIsolamento)
        Me.pnlCentralizzato.Controls.Add(Me.lblMontanti)
        Me.pnlCentralizzato.Controls.Add(Me.lblPiani)
        Me.pnlCentralizzato.Controls.Add(Me.cmbIsolamento)
        Me.pnlCentralizzato.Controls.Add(Me.lblDistribuzione)
        Me.pnlCentralizzato.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.pnlCentralizzato, "pnlCentralizzato")
        Me.pnlCentralizzato.Name = "pnlCentralizzato"
        '
        'txtGenerazione
        '
        Me.txtGenerazione.AcceptsReturn = True
        Me.txtGenerazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGenerazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGenerazione.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtGenerazione, "txtGenerazione")
        Me.txtGenerazione.Name = "txtGenerazione"
        Me.txtGenerazione.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Numerico
        Me.txtGenerazione.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Predefinito
        Me.txtGenerazione.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtGenerazione.ValoreMaxValidazione = CType(0.0R, Double)
        Me.txtGenerazione.ValoreMinValidazione = CType(0.0R, Double)
        '
        'lblGenerazione
        '
        resources.ApplyResources(Me.lblGenerazione, "lblGenerazione")
        Me.lblGenerazione.Name = "lblGenerazione"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbDistribuzione
        '
        Me.cmbDistribuzione.DisplayMember = "Text"
        Me.cmbDistribuzione.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbDistribuzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDistribuzione.ForeColor = System.Drawing.Color.Black
        Me.cmbDistribuzione.FormattingEnabled = True
        resources.ApplyResources(Me.cmbDistribuzione, "cmbDistribuzione")
        Me.cmbDistribuzione.Name = "cmbDistribuzione"
        Me.cmbDistribuzione.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'txtPiani
        '
        resources.ApplyResources(Me.txtPiani, "txtPiani")
        Me.txtPiani.Name = "txtPiani"
        '
        'cmbMontanti
        '
        Me.cmbMontanti.DisplayMember = "Text"
        Me.cmbMontanti.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMontanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMontanti.ForeColor = System.Drawing.Color.Black
        Me.cmbMontanti.FormattingEnabled = True
        resources.ApplyResources(Me.cmbMontanti, "cmbMontanti")
        Me.cmbMontanti.Name = "cmbMontanti"
        Me.cmbMontanti.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblIsolamento
        '
        resources.ApplyResources(Me.lblIsolamento, "lblIsolamento")
        Me.lblIsolamento.Name = "lblIsolamento"
        '
        'lblMontanti
        '
        resources.ApplyResources(Me.lblMontanti, "lblMontanti")
        Me.lblMontanti.Name = "lblMontanti"
        '
        'lblPiani
        '
        resources.ApplyResources(Me.lblPiani, "lblPiani")
        Me.lblPiani.Name = "lblPiani"
        '
        'cmbIsolamento
        '
        Me.cmbIsolamento.DisplayMember = "Text"
        Me.cmbIsolamento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbIsolamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsolamento.ForeColor = System.Drawing.Color.Black
        Me.cmbIsolamento.FormattingEnabled = True
        resources.ApplyResources(Me.cmbIsolamento, "cmbIsolamento")
        Me.cmbIsolamento.Name = "cmbIsolamento"
        Me.cmbIsolamento.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        '
        'lblDistribuzione
        '
        resources.ApplyResources(Me.lblDistribuzione, "lblDistribuzione")
        Me.lblDistribuzione.Name = "lblDistribuzione"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ctrRendimentiConsip
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlCentralizzato)
        Me.Controls.Add(Me.pnlAutonomo)
        Me.Name = "ctrRendimentiConsip"
        Me.pnlAutonomo.ResumeLayout(False)
        Me.pnlAutonomo.PerformLayout()
        CType(Me.Grid_Autonomo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCentralizzato.ResumeLayout(False)
        Me.pnlCentralizzato.PerformLayout()
        CType(Me.txtPiani, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlAutonomo As Panel
    Private WithEvents Label1 As Label
    Private WithEvents pnlCentralizzato As Panel
    Private WithEvents Label2 As Label
    Private WithEvents Grid_Autonomo As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Label3 As Label
    Private WithEvents lblDistribuzione As Label
    Private WithEvents cmbDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents txtPiani As NumericUpDown
    Private WithEvents cmbMontanti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblIsolamento As Label
    Private WithEvents lblMontanti As Label
    Private WithEvents lblPiani As Label
    Private WithEvents cmbIsolamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblGenerazione As Label
    Private WithEvents Label5 As Label
    Private WithEvents Label4 As Label
    Public WithEvents txtGenerazione As RensaTra.Controlli.LogicalTextBox
End Class
