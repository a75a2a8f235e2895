<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAssociaMateriali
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrAssociaMateriali))
        Me.gridMateriali = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnEliminaTutto = New System.Windows.Forms.ToolStripButton
        Me.btnEliminaRiga = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAssociazioniStandard = New System.Windows.Forms.ToolStripButton
        Me.CtrElencoMateriali1 = New TERMOLOG.Archivi.ctrElencoMateriali
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridMateriali
        '
        Me.gridMateriali.AccessibilityEnabled = True
        Me.gridMateriali.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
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
        Me.gridMateriali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridMateriali.ColCount = 5
        Me.gridMateriali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridMateriali.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridMateriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridMateriali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridMateriali.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridMateriali.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.gridMateriali.Location = New System.Drawing.Point(0, 25)
        Me.gridMateriali.Margin = New System.Windows.Forms.Padding(2)
        Me.gridMateriali.Name = "gridMateriali"
        Me.gridMateriali.Properties.ForceImmediateRepaint = False
        Me.gridMateriali.Properties.GridLineColor = System.Drawing.Color.LightGray
        Me.gridMateriali.Properties.MarkColHeader = False
        Me.gridMateriali.Properties.MarkRowHeader = False
        Me.gridMateriali.Properties.RowHeaders = False
        Me.gridMateriali.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridMateriali.RowCount = 12
        Me.gridMateriali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridMateriali.SerializeCellsBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.gridMateriali.Size = New System.Drawing.Size(540, 451)
        Me.gridMateriali.SmartSizeBox = False
        Me.gridMateriali.SmoothMouseWheelScrolling = False
        Me.gridMateriali.TabIndex = 10
        Me.gridMateriali.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEliminaTutto, Me.btnEliminaRiga, Me.ToolStripSeparator1, Me.btnAssociazioniStandard})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(540, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnEliminaTutto
        '
        Me.btnEliminaTutto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEliminaTutto.Image = CType(resources.GetObject("btnEliminaTutto.Image"), System.Drawing.Image)
        Me.btnEliminaTutto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminaTutto.Name = "btnEliminaTutto"
        Me.btnEliminaTutto.Size = New System.Drawing.Size(23, 22)
        Me.btnEliminaTutto.Text = "ToolStripButton2"
        Me.btnEliminaTutto.ToolTipText = "ToolStripButton2"
        '
        'btnEliminaRiga
        '
        Me.btnEliminaRiga.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEliminaRiga.Image = CType(resources.GetObject("btnEliminaRiga.Image"), System.Drawing.Image)
        Me.btnEliminaRiga.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminaRiga.Name = "btnEliminaRiga"
        Me.btnEliminaRiga.Size = New System.Drawing.Size(23, 22)
        Me.btnEliminaRiga.Text = "ToolStripButton1"
        Me.btnEliminaRiga.ToolTipText = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnAssociazioniStandard
        '
        Me.btnAssociazioniStandard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAssociazioniStandard.Image = CType(resources.GetObject("btnAssociazioniStandard.Image"), System.Drawing.Image)
        Me.btnAssociazioniStandard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAssociazioniStandard.Name = "btnAssociazioniStandard"
        Me.btnAssociazioniStandard.Size = New System.Drawing.Size(23, 22)
        Me.btnAssociazioniStandard.Text = "ToolStripButton1"
        Me.btnAssociazioniStandard.ToolTipText = "ToolStripButton1"
        '
        'CtrElencoMateriali1
        '
        Me.CtrElencoMateriali1.BackColor = System.Drawing.Color.White
        Me.CtrElencoMateriali1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrElencoMateriali1.Filtro = Global.TERMOLOG.Archivi.ctrElencoMateriali.E_COSA_MOSTRO.SOLO_MATERIALI
        Me.CtrElencoMateriali1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrElencoMateriali1.IDMateriale = 0
        Me.CtrElencoMateriali1.Location = New System.Drawing.Point(0, 0)
        Me.CtrElencoMateriali1.Name = "CtrElencoMateriali1"
        Me.CtrElencoMateriali1.nomeDB = Nothing
        Me.CtrElencoMateriali1.Ordine = Global.TERMOLOG.Archivi.ctrElencoMateriali.E_ORDINE.DESCRIZIONE_ASC
        Me.CtrElencoMateriali1.Size = New System.Drawing.Size(274, 476)
        Me.CtrElencoMateriali1.TabIndex = 14
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.CtrElencoMateriali1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gridMateriali)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Size = New System.Drawing.Size(824, 476)
        Me.SplitContainer1.SplitterDistance = 274
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 12
        '
        'ctrAssociaMateriali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ctrAssociaMateriali"
        Me.Size = New System.Drawing.Size(824, 476)
        CType(Me.gridMateriali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridMateriali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEliminaTutto As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminaRiga As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAssociazioniStandard As System.Windows.Forms.ToolStripButton
    Friend WithEvents CtrElencoMateriali1 As TERMOLOG.Archivi.ctrElencoMateriali
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
