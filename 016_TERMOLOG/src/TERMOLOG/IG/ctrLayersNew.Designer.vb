Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLayersNew
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrLayersNew))
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.gridLayers = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.btnLayers_Aggiorna = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SoloElementiVerticaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoloILocaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoloIPavimentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoloISoffittiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoloLaCoperturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoperturaELocaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpegniLoSfondoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRidotto = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.gridLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridLayers
        '
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.None)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = True
        GridBaseStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.Font.Facename = "Segoe UI"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.General
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridLayers.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridLayers.ColCount = 5
        Me.gridLayers.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridLayers, "gridLayers")
        Me.gridLayers.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridLayers.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridLayers.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Office2010
        Me.gridLayers.MetroScrollBars = True
        Me.gridLayers.Name = "gridLayers"
        Me.gridLayers.NumberedColHeaders = False
        Me.gridLayers.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.gridLayers.Properties.RowHeaders = False
        Me.gridLayers.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridLayers.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.None
        Me.gridLayers.ShowRowHeaders = False
        Me.gridLayers.SmartSizeBox = False
        Me.gridLayers.UseRightToLeftCompatibleTextBox = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "generica_TV.png")
        Me.ImageList2.Images.SetKeyName(1, "generica_TV_2.png")
        Me.ImageList2.Images.SetKeyName(2, "seleziona.ico")
        Me.ImageList2.Images.SetKeyName(3, "lock_16.png")
        Me.ImageList2.Images.SetKeyName(4, "unlock_16.png")
        Me.ImageList2.Images.SetKeyName(5, "visibile_non_16.png")
        Me.ImageList2.Images.SetKeyName(6, "visibile_16.png")
        Me.ImageList2.Images.SetKeyName(7, "snapSI_16.png")
        Me.ImageList2.Images.SetKeyName(8, "snapNO_16.png")
        Me.ImageList2.Images.SetKeyName(9, "funnel.png")
        '
        'ToolStrip3
        '
        resources.ApplyResources(Me.ToolStrip3, "ToolStrip3")
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLayers_Aggiorna, Me.ToolStripSeparator6, Me.btnElimina, Me.ToolStripDropDownButton1, Me.ToolStripSeparator1, Me.btnRidotto})
        Me.ToolStrip3.Name = "ToolStrip3"
        '
        'btnLayers_Aggiorna
        '
        Me.btnLayers_Aggiorna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLayers_Aggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72
        resources.ApplyResources(Me.btnLayers_Aggiorna, "btnLayers_Aggiorna")
        Me.btnLayers_Aggiorna.Name = "btnLayers_Aggiorna"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SoloElementiVerticaliToolStripMenuItem, Me.SoloILocaliToolStripMenuItem, Me.SoloIPavimentiToolStripMenuItem, Me.SoloISoffittiToolStripMenuItem, Me.SoloLaCoperturaToolStripMenuItem, Me.CoperturaELocaliToolStripMenuItem, Me.TuttoToolStripMenuItem, Me.SpegniLoSfondoToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'SoloElementiVerticaliToolStripMenuItem
        '
        Me.SoloElementiVerticaliToolStripMenuItem.Name = "SoloElementiVerticaliToolStripMenuItem"
        resources.ApplyResources(Me.SoloElementiVerticaliToolStripMenuItem, "SoloElementiVerticaliToolStripMenuItem")
        '
        'SoloILocaliToolStripMenuItem
        '
        Me.SoloILocaliToolStripMenuItem.Name = "SoloILocaliToolStripMenuItem"
        resources.ApplyResources(Me.SoloILocaliToolStripMenuItem, "SoloILocaliToolStripMenuItem")
        '
        'SoloIPavimentiToolStripMenuItem
        '
        Me.SoloIPavimentiToolStripMenuItem.Name = "SoloIPavimentiToolStripMenuItem"
        resources.ApplyResources(Me.SoloIPavimentiToolStripMenuItem, "SoloIPavimentiToolStripMenuItem")
        '
        'SoloISoffittiToolStripMenuItem
        '
        Me.SoloISoffittiToolStripMenuItem.Name = "SoloISoffittiToolStripMenuItem"
        resources.ApplyResources(Me.SoloISoffittiToolStripMenuItem, "SoloISoffittiToolStripMenuItem")
        '
        'SoloLaCoperturaToolStripMenuItem
        '
        Me.SoloLaCoperturaToolStripMenuItem.Name = "SoloLaCoperturaToolStripMenuItem"
        resources.ApplyResources(Me.SoloLaCoperturaToolStripMenuItem, "SoloLaCoperturaToolStripMenuItem")
        '
        'CoperturaELocaliToolStripMenuItem
        '
        Me.CoperturaELocaliToolStripMenuItem.Name = "CoperturaELocaliToolStripMenuItem"
        resources.ApplyResources(Me.CoperturaELocaliToolStripMenuItem, "CoperturaELocaliToolStripMenuItem")
        '
        'TuttoToolStripMenuItem
        '
        Me.TuttoToolStripMenuItem.Name = "TuttoToolStripMenuItem"
        resources.ApplyResources(Me.TuttoToolStripMenuItem, "TuttoToolStripMenuItem")
        '
        'SpegniLoSfondoToolStripMenuItem
        '
        Me.SpegniLoSfondoToolStripMenuItem.Name = "SpegniLoSfondoToolStripMenuItem"
        resources.ApplyResources(Me.SpegniLoSfondoToolStripMenuItem, "SpegniLoSfondoToolStripMenuItem")
        '
        'btnRidotto
        '
        Me.btnRidotto.CheckOnClick = True
        Me.btnRidotto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRidotto.Image = My.Resources.Lightbulb_16x16
        resources.ApplyResources(Me.btnRidotto, "btnRidotto")
        Me.btnRidotto.Name = "btnRidotto"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ctrLayersNew
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.gridLayers)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Name = "ctrLayersNew"
        CType(Me.gridLayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents gridLayers As Syncfusion.Windows.Forms.Grid.GridControl
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Public WithEvents btnLayers_Aggiorna As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SoloElementiVerticaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoloILocaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoloIPavimentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoloISoffittiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoloLaCoperturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoperturaELocaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TuttoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpegniLoSfondoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRidotto As System.Windows.Forms.ToolStripButton

End Class
End Namespace
