Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloSolareTermico_Risultati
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPannelloSolareTermico_Risultati))
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.SplitMAIN = New System.Windows.Forms.SplitContainer()
        Me.gridMensile = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.gridRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tblGrafici = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.SplitMAIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitMAIN.Panel1.SuspendLayout()
        Me.SplitMAIN.Panel2.SuspendLayout()
        Me.SplitMAIN.SuspendLayout()
        CType(Me.gridMensile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tblGrafici.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitMAIN
        '
        Me.SplitMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SplitMAIN, "SplitMAIN")
        Me.SplitMAIN.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitMAIN.Name = "SplitMAIN"
        '
        'SplitMAIN.Panel1
        '
        resources.ApplyResources(Me.SplitMAIN.Panel1, "SplitMAIN.Panel1")
        Me.SplitMAIN.Panel1.Controls.Add(Me.gridMensile)
        Me.SplitMAIN.Panel1.Controls.Add(Me.Panel9)
        Me.SplitMAIN.Panel1.Controls.Add(Me.gridRisultati)
        Me.SplitMAIN.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitMAIN.Panel2
        '
        Me.SplitMAIN.Panel2.Controls.Add(Me.tblGrafici)
        '
        'gridMensile
        '
        Me.gridMensile.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        GridBaseStyle3.Name = "Header"
        GridBaseStyle3.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle3.StyleInfo.CellType = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = False
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle3.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Bold = False
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle2.Name = "Column Header"
        GridBaseStyle2.StyleInfo.BaseStyle = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = False
        GridBaseStyle2.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)))
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        GridBaseStyle4.StyleInfo.Font.Bold = False
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo([Syncfusion].[Drawing].GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridMensile.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle3, GridBaseStyle1, GridBaseStyle2, GridBaseStyle4})
        Me.gridMensile.ColCount = 8
        Me.gridMensile.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 26), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 119), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 121)})
        Me.gridMensile.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.SetCurrentCell
        Me.gridMensile.DefaultRowHeight = 20
        resources.ApplyResources(Me.gridMensile, "gridMensile")
        Me.gridMensile.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridMensile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridMensile.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridMensile.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.gridMensile.Name = "gridMensile"
        Me.gridMensile.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridMensile.Properties.ForceImmediateRepaint = False
        Me.gridMensile.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridMensile.Properties.MarkColHeader = False
        Me.gridMensile.Properties.MarkRowHeader = False
        Me.gridMensile.Properties.RowHeaders = False
        Me.gridMensile.RowCount = 2
        Me.gridMensile.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridMensile.ScrollFrozen = False
        Me.gridMensile.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeCellsAndProperties
        Me.gridMensile.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridMensile.SmartSizeBox = False
        Me.gridMensile.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Name = "Label24"
        '
        'gridRisultati
        '
        Me.gridRisultati.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Enabled
        GridBaseStyle5.Name = "Header"
        GridBaseStyle5.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle5.StyleInfo.CellType = "Header"
        GridBaseStyle5.StyleInfo.Font.Bold = False
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle5.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle6.Name = "Standard"
        GridBaseStyle6.StyleInfo.Font.Bold = False
        GridBaseStyle6.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle7.Name = "Column Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.Font.Bold = False
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)))
        GridBaseStyle8.Name = "Row Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        GridBaseStyle8.StyleInfo.Font.Bold = False
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle8.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo([Syncfusion].[Drawing].GradientStyle.ForwardDiagonal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.gridRisultati.ColCount = 2
        Me.gridRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 26), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 119), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 121)})
        Me.gridRisultati.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.SetCurrentCell
        Me.gridRisultati.DefaultRowHeight = 20
        resources.ApplyResources(Me.gridRisultati, "gridRisultati")
        Me.gridRisultati.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.gridRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridRisultati.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridRisultati.Name = "gridRisultati"
        Me.gridRisultati.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridRisultati.Properties.ColHeaders = False
        Me.gridRisultati.Properties.ForceImmediateRepaint = False
        Me.gridRisultati.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridRisultati.Properties.MarkColHeader = False
        Me.gridRisultati.Properties.MarkRowHeader = False
        Me.gridRisultati.Properties.RowHeaders = False
        Me.gridRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridRisultati.ScrollFrozen = False
        Me.gridRisultati.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeCellsAndProperties
        Me.gridRisultati.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.gridRisultati.SmartSizeBox = False
        Me.gridRisultati.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'tblGrafici
        '
        resources.ApplyResources(Me.tblGrafici, "tblGrafici")
        Me.tblGrafici.Name = "tblGrafici"
        '
        'ctrPannelloSolareTermico_Risultati
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitMAIN)
        Me.Name = "ctrPannelloSolareTermico_Risultati"
        Me.SplitMAIN.Panel1.ResumeLayout(False)
        Me.SplitMAIN.Panel2.ResumeLayout(False)
        CType(Me.SplitMAIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitMAIN.ResumeLayout(False)
        CType(Me.gridMensile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.gridRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tblGrafici.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents SplitMAIN As System.Windows.Forms.SplitContainer
    Friend WithEvents gridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents gridMensile As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents tblGrafici As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChartRISC As TERMOLOG.Strumenti.Chart.ctrChartJS
    Friend WithEvents ChartACS As TERMOLOG.Strumenti.Chart.ctrChartJS

End Class
End Namespace
