Namespace Comune
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDatiClimaticiMensili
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
        Dim ResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrDatiClimaticiMensili))
        Me.Tabella2013 = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.PictureBoxLegenda = New System.Windows.Forms.PictureBox()
        CType(Me.Tabella2013, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLegenda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tabella2013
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
        Me.Tabella2013.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.Tabella2013.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.Tabella2013.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.Tabella2013.Dock = System.Windows.Forms.DockStyle.Top
        Me.Tabella2013.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Tabella2013.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.Tabella2013.Location = New System.Drawing.Point(0, 0)
        Me.Tabella2013.Name = "Tabella2013"
        Me.Tabella2013.Properties.GridLineColor = System.Drawing.Color.Silver
        Me.Tabella2013.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tabella2013.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.Tabella2013.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.Tabella2013.Size = New System.Drawing.Size(734, 164)
        Me.Tabella2013.SmartSizeBox = False
        Me.Tabella2013.TabIndex = 3
        Me.Tabella2013.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitolo.Location = New System.Drawing.Point(0, 164)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(734, 22)
        Me.lblTitolo.TabIndex = 4
        Me.lblTitolo.Text = "Clicca su una riga della tabella per ottenere il grafico"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.Legend.Location = New System.Drawing.Point(504, 31)
        Me.ChartControl1.Legend.Visible = False
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Location = New System.Drawing.Point(0, 186)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.LogLabelsDisplayMode = Syncfusion.Windows.Forms.Chart.LogLabelsDisplayMode.Default
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.Size = New System.Drawing.Size(734, 215)
        Me.ChartControl1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.None
        Me.ChartControl1.TabIndex = 5
        Me.ChartControl1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
        Me.ChartControl1.Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartControl1.Title.Name = "Default"
        Me.ChartControl1.Titles.Add(Me.ChartControl1.Title)
        Me.ChartControl1.VisualTheme = ""
        '
        'PictureBoxLegenda
        '
        Me.PictureBoxLegenda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxLegenda.Image = CType(ResourceManager.GetObject("PictureBoxLegenda.Image"), System.Drawing.Image)
        Me.PictureBoxLegenda.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBoxLegenda.Location = New System.Drawing.Point(3, 3)
        Me.PictureBoxLegenda.Name = "PictureBoxLegenda"
        Me.PictureBoxLegenda.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxLegenda.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLegenda.TabIndex = 679
        Me.PictureBoxLegenda.TabStop = False
        '
        'ctrDatiClimaticiMensili
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PictureBoxLegenda)
        Me.Controls.Add(Me.ChartControl1)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.Tabella2013)
        Me.Name = "ctrDatiClimaticiMensili"
        Me.Size = New System.Drawing.Size(734, 401)
        CType(Me.Tabella2013, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLegenda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Tabella2013 As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents lblTitolo As System.Windows.Forms.Label
    Private WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents PictureBoxLegenda As System.Windows.Forms.PictureBox

End Class
End Namespace
