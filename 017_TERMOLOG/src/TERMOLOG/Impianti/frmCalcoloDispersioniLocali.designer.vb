Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalcoloDispersioniLocali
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalcoloDispersioniLocali))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.butOk = New System.Windows.Forms.Button()
        Me.butAnnulla = New System.Windows.Forms.Button()
        Me.GridLocali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelLocali = New System.Windows.Forms.Panel()
        Me.PanelCuscino = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.BtnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnDuplica = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImporta = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTerminali = New System.Windows.Forms.Panel()
        Me.gridTerminali = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelSpazio = New System.Windows.Forms.Panel()
        CType(Me.GridLocali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLocali.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelTerminali.SuspendLayout()
        CType(Me.gridTerminali, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'butOk
        '
        resources.ApplyResources(Me.butOk, "butOk")
        Me.butOk.BackColor = System.Drawing.Color.White
        Me.butOk.Name = "butOk"
        Me.butOk.UseVisualStyleBackColor = False
        '
        'butAnnulla
        '
        resources.ApplyResources(Me.butAnnulla, "butAnnulla")
        Me.butAnnulla.BackColor = System.Drawing.Color.White
        Me.butAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butAnnulla.Name = "butAnnulla"
        Me.butAnnulla.UseVisualStyleBackColor = False
        '
        'GridLocali
        '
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(203, 199, 184), System.Drawing.Color.FromArgb(238, 234, 216))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridLocali.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridLocali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.GridLocali, "GridLocali")
        Me.GridLocali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridLocali.Name = "GridLocali"
        Me.GridLocali.Properties.BackgroundColor = System.Drawing.Color.White
        Me.GridLocali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridLocali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.GridLocali.SmartSizeBox = False
        Me.GridLocali.ThemesEnabled = True
        '
        'PanelLocali
        '
        Me.PanelLocali.Controls.Add(Me.GridLocali)
        Me.PanelLocali.Controls.Add(Me.PanelCuscino)
        Me.PanelLocali.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelLocali, "PanelLocali")
        Me.PanelLocali.Name = "PanelLocali"
        '
        'PanelCuscino
        '
        resources.ApplyResources(Me.PanelCuscino, "PanelCuscino")
        Me.PanelCuscino.Name = "PanelCuscino"
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnNuovo, Me.btnDuplica, Me.btnElimina, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.btnImporta, Me.ToolStripButton2})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'BtnNuovo
        '
        Me.BtnNuovo.AutoToolTip = False
        resources.ApplyResources(Me.BtnNuovo, "BtnNuovo")
        Me.BtnNuovo.Name = "BtnNuovo"
        '
        'btnDuplica
        '
        Me.btnDuplica.AutoToolTip = False
        resources.ApplyResources(Me.btnDuplica, "btnDuplica")
        Me.btnDuplica.Name = "btnDuplica"
        '
        'btnElimina
        '
        Me.btnElimina.AutoToolTip = False
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoToolTip = False
        Me.ToolStripButton1.Image = My.Resources.RADIATORE_
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'btnImporta
        '
        Me.btnImporta.AutoToolTip = False
        Me.btnImporta.Image = My.Resources.logoTE
        resources.ApplyResources(Me.btnImporta, "btnImporta")
        Me.btnImporta.Name = "btnImporta"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'PanelTerminali
        '
        Me.PanelTerminali.Controls.Add(Me.gridTerminali)
        resources.ApplyResources(Me.PanelTerminali, "PanelTerminali")
        Me.PanelTerminali.Name = "PanelTerminali"
        '
        'gridTerminali
        '
        Me.gridTerminali.ColCount = 4
        Me.gridTerminali.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridTerminali, "gridTerminali")
        Me.gridTerminali.Name = "gridTerminali"
        Me.gridTerminali.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridTerminali.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridTerminali.SmartSizeBox = False
        Me.gridTerminali.ThemesEnabled = True
        Me.gridTerminali.UseRightToLeftCompatibleTextBox = True
        Me.gridTerminali.VScrollBehavior = CType(1, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelMain
        '
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Controls.Add(Me.PanelLocali)
        Me.PanelMain.Controls.Add(Me.PanelSpazio)
        Me.PanelMain.Controls.Add(Me.PanelTerminali)
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelSpazio
        '
        resources.ApplyResources(Me.PanelSpazio, "PanelSpazio")
        Me.PanelSpazio.Name = "PanelSpazio"
        '
        'frmCalcoloDispersioniLocali
        '
        Me.AcceptButton = Me.butOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.butAnnulla
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.butAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalcoloDispersioniLocali"
        CType(Me.GridLocali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLocali.ResumeLayout(False)
        Me.PanelLocali.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelTerminali.ResumeLayout(False)
        CType(Me.gridTerminali, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butAnnulla As System.Windows.Forms.Button
    Friend WithEvents GridLocali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelLocali As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnImporta As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelCuscino As System.Windows.Forms.Panel
    Friend WithEvents btnDuplica As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelTerminali As System.Windows.Forms.Panel
    Friend WithEvents gridTerminali As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelSpazio As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
End Class
End Namespace
