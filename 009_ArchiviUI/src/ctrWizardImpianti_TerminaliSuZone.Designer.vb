<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrWizardImpianti_TerminaliSuZone
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Non modificarla all'interno dell'editor del codice
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim GridBaseStyle5 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle6 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle7 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle8 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.griglia = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelTerminali = New System.Windows.Forms.Panel()
        Me.cmbTerminali = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTerminali.SuspendLayout()
        Me.SuspendLayout()
        '
        'griglia
        '
        Me.griglia.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.Both
        Me.griglia.AllowDrop = True
        GridBaseStyle5.Name = "Standard"
        GridBaseStyle5.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle5.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle6.Name = "Header"
        GridBaseStyle6.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard)
        GridBaseStyle6.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard)
        GridBaseStyle6.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard)
        GridBaseStyle6.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Standard)
        GridBaseStyle6.StyleInfo.CellType = "Header"
        GridBaseStyle6.StyleInfo.Font.Bold = True
        GridBaseStyle6.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle6.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle7.Name = "Row Header"
        GridBaseStyle7.StyleInfo.BaseStyle = "Header"
        GridBaseStyle7.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle7.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle8.Name = "Column Header"
        GridBaseStyle8.StyleInfo.BaseStyle = "Header"
        GridBaseStyle8.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.griglia.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle5, GridBaseStyle6, GridBaseStyle7, GridBaseStyle8})
        Me.griglia.ColWidthEntries.AddRange((New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)}))
        Me.griglia.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.griglia.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.griglia.DefaultRowHeight = 18
        Me.griglia.Dock = System.Windows.Forms.DockStyle.Top
        Me.griglia.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.griglia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.griglia.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Black
        Me.griglia.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.griglia.Location = New System.Drawing.Point(0, 29)
        Me.griglia.Name = "griglia"
        Me.griglia.OptimizeInsertRemoveCells = True
        Me.griglia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.griglia.RowHeightEntries.AddRange((New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)}))
        Me.griglia.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.griglia.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.griglia.Size = New System.Drawing.Size(756, 347)
        Me.griglia.SmartSizeBox = False
        Me.griglia.TabIndex = 16
        Me.griglia.ThemeName = "Office2007Silver"
        Me.griglia.ThemesEnabled = True
        '
        'PanelTerminali
        '
        Me.PanelTerminali.AutoSize = True
        Me.PanelTerminali.Controls.Add(Me.cmbTerminali)
        Me.PanelTerminali.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTerminali.Location = New System.Drawing.Point(0, 0)
        Me.PanelTerminali.Name = "PanelTerminali"
        Me.PanelTerminali.Size = New System.Drawing.Size(756, 29)
        Me.PanelTerminali.TabIndex = 17
        '
        'cmbTerminali
        '
        Me.cmbTerminali.AutoItemHeight = False
        Me.cmbTerminali.DisplayMember = "Text"
        Me.cmbTerminali.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbTerminali.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTerminali.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTerminali.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTerminali.ForeColor = System.Drawing.Color.Black
        Me.cmbTerminali.FormattingEnabled = True
        Me.cmbTerminali.IntegralHeight = False
        Me.cmbTerminali.ItemHeight = 23
        Me.cmbTerminali.Location = New System.Drawing.Point(0, 0)
        Me.cmbTerminali.Name = "cmbTerminali"
        Me.cmbTerminali.Size = New System.Drawing.Size(756, 29)
        Me.cmbTerminali.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cmbTerminali.TabIndex = 31
        Me.cmbTerminali.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cmbTerminali.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.cmbTerminali.WatermarkText = "Quali terminali hai nelle zone?"
        '
        'ctrWizardImpianti_TerminaliSuZone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.PanelTerminali)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrWizardImpianti_TerminaliSuZone"
        Me.Size = New System.Drawing.Size(756, 374)
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTerminali.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents griglia As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTerminali As Panel
    Friend WithEvents cmbTerminali As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
