<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Locale_PortateIndirette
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Locale_PortateIndirette))
        Dim Standard As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim Header As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim RowHeader As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim ColumnHeader As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.Panel_PortateIndirette = New System.Windows.Forms.Panel()
        Me.GridPortateIndirette = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStripListaIlluminazione = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnElimina_PortataIndiretta = New System.Windows.Forms.ToolStripButton()
        Me.btnModifica_PortataIndiretta = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi_ZNR_Serra = New System.Windows.Forms.ToolStripButton()
        Me.butRegistra = New System.Windows.Forms.Button()
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.Panel_PortateIndirette.SuspendLayout()
        CType(Me.GridPortateIndirette, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripListaIlluminazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_PortateIndirette
        '
        resources.ApplyResources(Me.Panel_PortateIndirette, "Panel_PortateIndirette")
        Me.Panel_PortateIndirette.Controls.Add(Me.GridPortateIndirette)
        Me.Panel_PortateIndirette.Controls.Add(Me.ToolStripListaIlluminazione)
        Me.Panel_PortateIndirette.Name = "Panel_PortateIndirette"
        '
        'GridPortateIndirette
        '
        Me.GridPortateIndirette.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.None
        Me.GridPortateIndirette.AllowDrop = True
        Standard.Name = "Standard"
        Standard.StyleInfo.Font.Facename = "segoe ui"
        Standard.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        Header.Name = "Header"
        Header.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        Header.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        Header.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        Header.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        Header.StyleInfo.CellType = "Header"
        Header.StyleInfo.Font.Bold = True
        Header.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Header.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        RowHeader.Name = "Row Header"
        RowHeader.StyleInfo.BaseStyle = "Header"
        RowHeader.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        RowHeader.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        ColumnHeader.Name = "Column Header"
        ColumnHeader.StyleInfo.BaseStyle = "Header"
        ColumnHeader.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridPortateIndirette.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {Standard, Header, RowHeader, ColumnHeader})
        Me.GridPortateIndirette.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridPortateIndirette.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridPortateIndirette.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.GridPortateIndirette.DefaultRowHeight = 18
        resources.ApplyResources(Me.GridPortateIndirette, "GridPortateIndirette")
        Me.GridPortateIndirette.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.GridPortateIndirette.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridPortateIndirette.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2007Silver
        Me.GridPortateIndirette.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridPortateIndirette.Name = "GridPortateIndirette"
        Me.GridPortateIndirette.OptimizeInsertRemoveCells = True
        Me.GridPortateIndirette.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridPortateIndirette.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.GridPortateIndirette.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridPortateIndirette.SmartSizeBox = False
        Me.GridPortateIndirette.ThemeName = "Office2007Silver"
        Me.GridPortateIndirette.ThemesEnabled = True
        Me.GridPortateIndirette.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'ToolStripListaIlluminazione
        '
        resources.ApplyResources(Me.ToolStripListaIlluminazione, "ToolStripListaIlluminazione")
        Me.ToolStripListaIlluminazione.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripListaIlluminazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.btnElimina_PortataIndiretta, Me.btnModifica_PortataIndiretta, Me.btnAggiungi_ZNR_Serra})
        Me.ToolStripListaIlluminazione.Name = "ToolStripListaIlluminazione"
        '
        'ToolStripLabel2
        '
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'btnElimina_PortataIndiretta
        '
        Me.btnElimina_PortataIndiretta.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.btnElimina_PortataIndiretta, "btnElimina_PortataIndiretta")
        Me.btnElimina_PortataIndiretta.Name = "btnElimina_PortataIndiretta"
        '
        'btnModifica_PortataIndiretta
        '
        Me.btnModifica_PortataIndiretta.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.btnModifica_PortataIndiretta, "btnModifica_PortataIndiretta")
        Me.btnModifica_PortataIndiretta.Name = "btnModifica_PortataIndiretta"
        '
        'btnAggiungi_ZNR_Serra
        '
        Me.btnAggiungi_ZNR_Serra.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.btnAggiungi_ZNR_Serra, "btnAggiungi_ZNR_Serra")
        Me.btnAggiungi_ZNR_Serra.Name = "btnAggiungi_ZNR_Serra"
        '
        'butRegistra
        '
        resources.ApplyResources(Me.butRegistra, "butRegistra")
        Me.butRegistra.Name = "butRegistra"
        Me.butRegistra.UseVisualStyleBackColor = True
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = True
        '
        'frm_Locale_PortateIndirette
        '
        Me.AcceptButton = Me.butRegistra
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butAnnulla
        Me.Controls.Add(Me.butRegistra)
        Me.Controls.Add(Me.butAnnulla)
        Me.Controls.Add(Me.Panel_PortateIndirette)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Locale_PortateIndirette"
        Me.Panel_PortateIndirette.ResumeLayout(False)
        Me.Panel_PortateIndirette.PerformLayout()
        CType(Me.GridPortateIndirette, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripListaIlluminazione.ResumeLayout(False)
        Me.ToolStripListaIlluminazione.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel_PortateIndirette As System.Windows.Forms.Panel
    Friend WithEvents GridPortateIndirette As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStripListaIlluminazione As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnElimina_PortataIndiretta As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModifica_PortataIndiretta As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAggiungi_ZNR_Serra As System.Windows.Forms.ToolStripButton
    Friend WithEvents butRegistra As System.Windows.Forms.Button
    Friend WithEvents butAnnulla As System.Windows.Forms.Button
End Class
