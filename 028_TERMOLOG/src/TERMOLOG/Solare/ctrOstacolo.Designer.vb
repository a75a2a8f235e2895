Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOstacolo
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrOstacolo))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle
        Dim GridRangeStyle1 As Syncfusion.Windows.Forms.Grid.GridRangeStyle = New Syncfusion.Windows.Forms.Grid.GridRangeStyle
        Me.cmbOpacita = New System.Windows.Forms.NumericUpDown
        Me.txtDescrizione = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSfondo = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnBordo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBeta = New System.Windows.Forms.NumericUpDown
        Me.lblInclinazione = New System.Windows.Forms.Label
        Me.txtH = New System.Windows.Forms.NumericUpDown
        Me.lblAltezza = New System.Windows.Forms.Label
        Me.txtDX = New System.Windows.Forms.NumericUpDown
        Me.lblAzimutDx = New System.Windows.Forms.Label
        Me.txtSX = New System.Windows.Forms.NumericUpDown
        Me.lblAzimutSx = New System.Windows.Forms.Label
        Me.gridSezione = New Syncfusion.Windows.Forms.Grid.GridControl
        Me.cmbSpessore = New System.Windows.Forms.NumericUpDown
        Me.chkDescVisibile = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chkBloccato = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.cmbOpacita, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSezione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSpessore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbOpacita
        '
        resources.ApplyResources(Me.cmbOpacita, "cmbOpacita")
        Me.cmbOpacita.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.cmbOpacita.Name = "cmbOpacita"
        Me.cmbOpacita.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'txtDescrizione
        '
        Me.txtDescrizione.AutoCompleteCustomSource.AddRange(New String() {resources.GetString("txtDescrizione.AutoCompleteCustomSource"), resources.GetString("txtDescrizione.AutoCompleteCustomSource1"), resources.GetString("txtDescrizione.AutoCompleteCustomSource2"), resources.GetString("txtDescrizione.AutoCompleteCustomSource3"), resources.GetString("txtDescrizione.AutoCompleteCustomSource4"), resources.GetString("txtDescrizione.AutoCompleteCustomSource5")})
        Me.txtDescrizione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDescrizione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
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
        'btnSfondo
        '
        Me.btnSfondo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnSfondo, "btnSfondo")
        Me.btnSfondo.Name = "btnSfondo"
        Me.btnSfondo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btnBordo
        '
        Me.btnBordo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.btnBordo, "btnBordo")
        Me.btnBordo.Name = "btnBordo"
        Me.btnBordo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtBeta
        '
        resources.ApplyResources(Me.txtBeta, "txtBeta")
        Me.txtBeta.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtBeta.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.txtBeta.Name = "txtBeta"
        '
        'lblInclinazione
        '
        resources.ApplyResources(Me.lblInclinazione, "lblInclinazione")
        Me.lblInclinazione.Name = "lblInclinazione"
        '
        'txtH
        '
        resources.ApplyResources(Me.txtH, "txtH")
        Me.txtH.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtH.Name = "txtH"
        '
        'lblAltezza
        '
        resources.ApplyResources(Me.lblAltezza, "lblAltezza")
        Me.lblAltezza.Name = "lblAltezza"
        '
        'txtDX
        '
        resources.ApplyResources(Me.txtDX, "txtDX")
        Me.txtDX.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtDX.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.txtDX.Name = "txtDX"
        '
        'lblAzimutDx
        '
        resources.ApplyResources(Me.lblAzimutDx, "lblAzimutDx")
        Me.lblAzimutDx.Name = "lblAzimutDx"
        '
        'txtSX
        '
        resources.ApplyResources(Me.txtSX, "txtSX")
        Me.txtSX.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.txtSX.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.txtSX.Name = "txtSX"
        '
        'lblAzimutSx
        '
        resources.ApplyResources(Me.lblAzimutSx, "lblAzimutSx")
        Me.lblAzimutSx.Name = "lblAzimutSx"
        '
        'gridSezione
        '
        Me.gridSezione.AccelerateScrolling = Syncfusion.Windows.Forms.AccelerateScrollingBehavior.OnMouseMove
        GridBaseStyle1.Name = "Header"
        GridBaseStyle1.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid)
        GridBaseStyle1.StyleInfo.CellType = "Header"
        GridBaseStyle1.StyleInfo.Font.Bold = False
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle1.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle2.Name = "Standard"
        GridBaseStyle2.StyleInfo.Font.Bold = False
        GridBaseStyle2.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        GridBaseStyle3.Name = "Column Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.Font.Bold = False
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)))
        GridBaseStyle4.Name = "Row Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Editable
        GridBaseStyle4.StyleInfo.Font.Bold = False
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle4.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        Me.gridSezione.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridSezione.ColCount = 2
        Me.gridSezione.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 26), New Syncfusion.Windows.Forms.Grid.GridColWidth(1, 119), New Syncfusion.Windows.Forms.Grid.GridColWidth(2, 121)})
        Me.gridSezione.ControllerOptions = Syncfusion.Windows.Forms.Grid.GridControllerOptions.Operations
        Me.gridSezione.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType._Next
        resources.ApplyResources(Me.gridSezione, "gridSezione")
        Me.gridSezione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridSezione.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridSezione.Name = "gridSezione"
        Me.gridSezione.Properties.BackgroundColor = System.Drawing.Color.White
        Me.gridSezione.Properties.GridLineColor = System.Drawing.SystemColors.Control
        GridRangeStyle1.Range = Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table()
        GridRangeStyle1.StyleInfo.Font.Bold = False
        GridRangeStyle1.StyleInfo.Font.Facename = "Segoe UI"
        GridRangeStyle1.StyleInfo.Font.Italic = False
        GridRangeStyle1.StyleInfo.Font.Size = 10.0!
        GridRangeStyle1.StyleInfo.Font.Strikeout = False
        GridRangeStyle1.StyleInfo.Font.Underline = False
        GridRangeStyle1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridSezione.RangeStyles.AddRange(New Syncfusion.Windows.Forms.Grid.GridRangeStyle() {GridRangeStyle1})
        Me.gridSezione.RowCount = 5
        Me.gridSezione.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridSezione.ScrollFrozen = False
        Me.gridSezione.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.On
        Me.gridSezione.SmartSizeBox = False
        Me.gridSezione.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        '
        'cmbSpessore
        '
        resources.ApplyResources(Me.cmbSpessore, "cmbSpessore")
        Me.cmbSpessore.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.cmbSpessore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbSpessore.Name = "cmbSpessore"
        Me.cmbSpessore.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkDescVisibile
        '
        Me.chkDescVisibile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkDescVisibile.CheckBoxImageChecked = My.Resources.Resources.seleziona
        Me.chkDescVisibile.CheckBoxImageUnChecked = My.Resources.Resources.seleziona
        resources.ApplyResources(Me.chkDescVisibile, "chkDescVisibile")
        Me.chkDescVisibile.Name = "chkDescVisibile"
        Me.chkDescVisibile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ToolTip1.SetToolTip(Me.chkDescVisibile, resources.GetString("chkDescVisibile.ToolTip"))
        '
        'chkBloccato
        '
        Me.chkBloccato.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.chkBloccato, "chkBloccato")
        Me.chkBloccato.Name = "chkBloccato"
        Me.chkBloccato.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        '
        'ctrOstacolo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txtBeta)
        Me.Controls.Add(Me.chkBloccato)
        Me.Controls.Add(Me.lblInclinazione)
        Me.Controls.Add(Me.chkDescVisibile)
        Me.Controls.Add(Me.txtH)
        Me.Controls.Add(Me.lblAltezza)
        Me.Controls.Add(Me.txtDX)
        Me.Controls.Add(Me.cmbSpessore)
        Me.Controls.Add(Me.lblAzimutDx)
        Me.Controls.Add(Me.cmbOpacita)
        Me.Controls.Add(Me.txtSX)
        Me.Controls.Add(Me.lblAzimutSx)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnSfondo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnBordo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gridSezione)
        Me.Name = "ctrOstacolo"
        CType(Me.cmbOpacita, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSezione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSpessore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbOpacita As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSfondo As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnBordo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBeta As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInclinazione As System.Windows.Forms.Label
    Friend WithEvents txtH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents txtDX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAzimutDx As System.Windows.Forms.Label
    Friend WithEvents txtSX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAzimutSx As System.Windows.Forms.Label
    Friend WithEvents gridSezione As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents cmbSpessore As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkDescVisibile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkBloccato As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
