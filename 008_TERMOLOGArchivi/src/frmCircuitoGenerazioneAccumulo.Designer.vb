<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCircuitoGenerazioneAccumulo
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCircuitoGenerazioneAccumulo))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cmbAccumulo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.chkAccumuloPresente = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblAccumulo = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkAccumuloInerziale = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHoCircuito_GS = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtWauxGS = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Panel_CircuitoGS = New System.Windows.Forms.Panel()
        Me.Panel_CircuitoGS_Dettagli = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbTipoGS = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFiGS = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelTubi = New System.Windows.Forms.Panel()
        Me.GridTubazioni = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DeleteAllToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Panel_CircuitoGS.SuspendLayout()
        Me.Panel_CircuitoGS_Dettagli.SuspendLayout()
        Me.PanelTubi.SuspendLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'cmbAccumulo
        '
        Me.cmbAccumulo.DisplayMember = "Text"
        Me.cmbAccumulo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbAccumulo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccumulo.DropDownWidth = 363
        resources.ApplyResources(Me.cmbAccumulo, "cmbAccumulo")
        Me.cmbAccumulo.ForeColor = System.Drawing.Color.Black
        Me.cmbAccumulo.FormattingEnabled = True
        Me.cmbAccumulo.Name = "cmbAccumulo"
        Me.cmbAccumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkAccumuloPresente
        '
        resources.ApplyResources(Me.chkAccumuloPresente, "chkAccumuloPresente")
        '
        '
        '
        Me.chkAccumuloPresente.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAccumuloPresente.Name = "chkAccumuloPresente"
        Me.chkAccumuloPresente.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'lblAccumulo
        '
        resources.ApplyResources(Me.lblAccumulo, "lblAccumulo")
        Me.lblAccumulo.Name = "lblAccumulo"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'chkAccumuloInerziale
        '
        resources.ApplyResources(Me.chkAccumuloInerziale, "chkAccumuloInerziale")
        '
        '
        '
        Me.chkAccumuloInerziale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkAccumuloInerziale.Name = "chkAccumuloInerziale"
        Me.chkAccumuloInerziale.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkHoCircuito_GS
        '
        resources.ApplyResources(Me.chkHoCircuito_GS, "chkHoCircuito_GS")
        '
        '
        '
        Me.chkHoCircuito_GS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkHoCircuito_GS.Name = "chkHoCircuito_GS"
        Me.chkHoCircuito_GS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Name = "Label20"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Name = "Label16"
        '
        'txtWauxGS
        '
        Me.txtWauxGS.AcceptsReturn = True
        Me.txtWauxGS.BackColor = System.Drawing.SystemColors.Window
        Me.txtWauxGS.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtWauxGS, "txtWauxGS")
        Me.txtWauxGS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWauxGS.Name = "txtWauxGS"
        '
        'Label114
        '
        resources.ApplyResources(Me.Label114, "Label114")
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label114.Name = "Label114"
        '
        'Panel_CircuitoGS
        '
        Me.Panel_CircuitoGS.Controls.Add(Me.Panel_CircuitoGS_Dettagli)
        Me.Panel_CircuitoGS.Controls.Add(Me.chkHoCircuito_GS)
        resources.ApplyResources(Me.Panel_CircuitoGS, "Panel_CircuitoGS")
        Me.Panel_CircuitoGS.Name = "Panel_CircuitoGS"
        '
        'Panel_CircuitoGS_Dettagli
        '
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label4)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label5)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.cmbTipoGS)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label1)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label2)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.txtFiGS)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label3)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.PanelTubi)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label20)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label16)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.txtWauxGS)
        Me.Panel_CircuitoGS_Dettagli.Controls.Add(Me.Label114)
        resources.ApplyResources(Me.Panel_CircuitoGS_Dettagli, "Panel_CircuitoGS_Dettagli")
        Me.Panel_CircuitoGS_Dettagli.Name = "Panel_CircuitoGS_Dettagli"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'cmbTipoGS
        '
        Me.cmbTipoGS.DisplayMember = "Text"
        Me.cmbTipoGS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbTipoGS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoGS.DropDownWidth = 363
        resources.ApplyResources(Me.cmbTipoGS, "cmbTipoGS")
        Me.cmbTipoGS.ForeColor = System.Drawing.Color.Black
        Me.cmbTipoGS.FormattingEnabled = True
        Me.cmbTipoGS.Name = "cmbTipoGS"
        Me.cmbTipoGS.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'txtFiGS
        '
        Me.txtFiGS.AcceptsReturn = True
        Me.txtFiGS.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiGS.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.txtFiGS, "txtFiGS")
        Me.txtFiGS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiGS.Name = "txtFiGS"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'PanelTubi
        '
        Me.PanelTubi.Controls.Add(Me.GridTubazioni)
        Me.PanelTubi.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelTubi, "PanelTubi")
        Me.PanelTubi.Name = "PanelTubi"
        '
        'GridTubazioni
        '
        Me.GridTubazioni.AllowDrop = True
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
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
        Me.GridTubazioni.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridTubazioni.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridTubazioni.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.FlatTrack
        resources.ApplyResources(Me.GridTubazioni, "GridTubazioni")
        Me.GridTubazioni.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Horizontal
        Me.GridTubazioni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridTubazioni.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridTubazioni.Name = "GridTubazioni"
        Me.GridTubazioni.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridTubazioni.SmartSizeBox = False
        Me.GridTubazioni.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.ShowAlways
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.CopyToolStripButton, Me.DeleteToolStripButton, Me.DeleteAllToolStripButton})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Image = My.Resources.aggiungi_16
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton, "CopyToolStripButton")
        Me.CopyToolStripButton.Image = My.Resources.duplica_16
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.DeleteToolStripButton, "DeleteToolStripButton")
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        '
        'DeleteAllToolStripButton
        '
        Me.DeleteAllToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.DeleteAllToolStripButton, "DeleteAllToolStripButton")
        Me.DeleteAllToolStripButton.Name = "DeleteAllToolStripButton"
        '
        'frmCircuitoGenerazioneAccumulo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Panel_CircuitoGS)
        Me.Controls.Add(Me.chkAccumuloInerziale)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.lblAccumulo)
        Me.Controls.Add(Me.chkAccumuloPresente)
        Me.Controls.Add(Me.cmbAccumulo)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCircuitoGenerazioneAccumulo"
        Me.Panel_CircuitoGS.ResumeLayout(False)
        Me.Panel_CircuitoGS.PerformLayout()
        Me.Panel_CircuitoGS_Dettagli.ResumeLayout(False)
        Me.Panel_CircuitoGS_Dettagli.PerformLayout()
        Me.PanelTubi.ResumeLayout(False)
        Me.PanelTubi.PerformLayout()
        CType(Me.GridTubazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cmbAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAccumuloPresente As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents lblAccumulo As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkAccumuloInerziale As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHoCircuito_GS As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtWauxGS As System.Windows.Forms.TextBox
    Public WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Panel_CircuitoGS As System.Windows.Forms.Panel
    Friend WithEvents Panel_CircuitoGS_Dettagli As System.Windows.Forms.Panel
    Friend WithEvents PanelTubi As System.Windows.Forms.Panel
    Friend WithEvents GridTubazioni As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtFiGS As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DeleteAllToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoGS As DevComponents.DotNetBar.Controls.ComboBoxEx

End Class
