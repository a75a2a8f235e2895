Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrNuovoComuneDaRiferimento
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.gridClima = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblClima = New System.Windows.Forms.Label()
        Me.txtComune = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblComune = New System.Windows.Forms.Label()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblComuneRif = New System.Windows.Forms.Label()
        Me.txtComuneRif = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblTe = New System.Windows.Forms.Label()
        Me.txtTe = New System.Windows.Forms.NumericUpDown()
        Me.lblTeInfo = New System.Windows.Forms.Label()
        Me.tbl.SuspendLayout()
        CType(Me.gridClima, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.ColumnCount = 3
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.gridClima, 0, 4)
        Me.tbl.Controls.Add(Me.lblClima, 0, 3)
        Me.tbl.Controls.Add(Me.txtComune, 1, 1)
        Me.tbl.Controls.Add(Me.lblComune, 0, 1)
        Me.tbl.Controls.Add(Me.lblTitolo, 0, 0)
        Me.tbl.Controls.Add(Me.lblComuneRif, 0, 2)
        Me.tbl.Controls.Add(Me.txtComuneRif, 1, 2)
        Me.tbl.Controls.Add(Me.lblTe, 0, 5)
        Me.tbl.Controls.Add(Me.txtTe, 1, 5)
        Me.tbl.Controls.Add(Me.lblTeInfo, 2, 5)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 7
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Size = New System.Drawing.Size(624, 478)
        Me.tbl.TabIndex = 0
        '
        'gridClima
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Horizontal, System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridClima.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridClima.ColCount = 12
        Me.tbl.SetColumnSpan(Me.gridClima, 3)
        Me.gridClima.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridClima.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.gridClima.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridClima.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.gridClima.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.gridClima.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.gridClima.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridClima.Location = New System.Drawing.Point(3, 131)
        Me.gridClima.Name = "gridClima"
        Me.gridClima.NumberedColHeaders = False
        Me.gridClima.NumberedRowHeaders = False
        Me.gridClima.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.gridClima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridClima.RowCount = 5
        Me.gridClima.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.gridClima.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.Disabled
        Me.gridClima.Size = New System.Drawing.Size(618, 105)
        Me.gridClima.SmartSizeBox = False
        Me.gridClima.TabIndex = 9
        Me.gridClima.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'lblClima
        '
        Me.lblClima.AutoSize = True
        Me.tbl.SetColumnSpan(Me.lblClima, 3)
        Me.lblClima.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblClima.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClima.Location = New System.Drawing.Point(3, 102)
        Me.lblClima.Margin = New System.Windows.Forms.Padding(3)
        Me.lblClima.Name = "lblClima"
        Me.lblClima.Padding = New System.Windows.Forms.Padding(3)
        Me.lblClima.Size = New System.Drawing.Size(618, 23)
        Me.lblClima.TabIndex = 8
        Me.lblClima.Text = "Temperatura esterna mensile del comune di riferimento"
        '
        'txtComune
        '
        Me.txtComune.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComune.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtComune.Border.Class = "TextBoxBorder"
        Me.txtComune.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.txtComune, 2)
        Me.txtComune.DisabledBackColor = System.Drawing.Color.White
        Me.txtComune.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtComune.ForeColor = System.Drawing.Color.Black
        Me.txtComune.Location = New System.Drawing.Point(195, 32)
        Me.txtComune.Name = "txtComune"
        Me.txtComune.PreventEnterBeep = True
        Me.txtComune.Size = New System.Drawing.Size(426, 29)
        Me.txtComune.TabIndex = 5
        Me.txtComune.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtComune.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComune.WatermarkText = "Digita il nome del comune"
        '
        'lblComune
        '
        Me.lblComune.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblComune.AutoSize = True
        Me.lblComune.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComune.Location = New System.Drawing.Point(3, 36)
        Me.lblComune.Name = "lblComune"
        Me.lblComune.Size = New System.Drawing.Size(186, 21)
        Me.lblComune.TabIndex = 4
        Me.lblComune.Text = "Nome del nuovo comune"
        Me.lblComune.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.tbl.SetColumnSpan(Me.lblTitolo, 3)
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(3, 3)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Padding = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Size = New System.Drawing.Size(618, 23)
        Me.lblTitolo.TabIndex = 3
        Me.lblTitolo.Text = "Creazione guidata di un nuovo comune a partire da uno già esistente"
        '
        'lblComuneRif
        '
        Me.lblComuneRif.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblComuneRif.AutoSize = True
        Me.lblComuneRif.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComuneRif.Location = New System.Drawing.Point(3, 71)
        Me.lblComuneRif.Name = "lblComuneRif"
        Me.lblComuneRif.Size = New System.Drawing.Size(168, 21)
        Me.lblComuneRif.TabIndex = 6
        Me.lblComuneRif.Text = "Comune di riferimento"
        Me.lblComuneRif.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComuneRif
        '
        Me.txtComuneRif.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComuneRif.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtComuneRif.Border.Class = "TextBoxBorder"
        Me.txtComuneRif.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbl.SetColumnSpan(Me.txtComuneRif, 2)
        Me.txtComuneRif.DisabledBackColor = System.Drawing.Color.White
        Me.txtComuneRif.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtComuneRif.ForeColor = System.Drawing.Color.Black
        Me.txtComuneRif.Location = New System.Drawing.Point(195, 67)
        Me.txtComuneRif.Name = "txtComuneRif"
        Me.txtComuneRif.PreventEnterBeep = True
        Me.txtComuneRif.Size = New System.Drawing.Size(426, 29)
        Me.txtComuneRif.TabIndex = 7
        Me.txtComuneRif.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txtComuneRif.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComuneRif.WatermarkText = "Seleziona un comune"
        '
        'lblTe
        '
        Me.lblTe.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTe.AutoSize = True
        Me.lblTe.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTe.Location = New System.Drawing.Point(3, 246)
        Me.lblTe.Name = "lblTe"
        Me.lblTe.Size = New System.Drawing.Size(149, 21)
        Me.lblTe.TabIndex = 10
        Me.lblTe.Text = "Variazione t. esterna"
        Me.lblTe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTe
        '
        Me.txtTe.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtTe.Location = New System.Drawing.Point(195, 242)
        Me.txtTe.Name = "txtTe"
        Me.txtTe.Size = New System.Drawing.Size(60, 29)
        Me.txtTe.TabIndex = 11
        Me.txtTe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTeInfo
        '
        Me.lblTeInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTeInfo.AutoSize = True
        Me.lblTeInfo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTeInfo.Location = New System.Drawing.Point(261, 246)
        Me.lblTeInfo.Name = "lblTeInfo"
        Me.lblTeInfo.Size = New System.Drawing.Size(283, 21)
        Me.lblTeInfo.TabIndex = 12
        Me.lblTeInfo.Text = "(ha effetto anche sui dati climatici orari)"
        Me.lblTeInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctrNuovoComune
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Name = "ctrNuovoComune"
        Me.Size = New System.Drawing.Size(624, 478)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        CType(Me.gridClima, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblTitolo As Label
    Private WithEvents lblComune As Label
    Private WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblComuneRif As Label
    Private WithEvents txtComuneRif As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents lblClima As Label
    Friend WithEvents gridClima As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblTe As Label
    Private WithEvents txtTe As NumericUpDown
    Private WithEvents lblTeInfo As Label
End Class
End Namespace
