<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditValvolaTermostatica
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditValvolaTermostatica))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gridKv = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuovo = New System.Windows.Forms.ToolStripButton()
        Me.btnAggiungi = New System.Windows.Forms.ToolStripButton()
        Me.btnElimina = New System.Windows.Forms.ToolStripButton()
        Me.PanelGrafico = New System.Windows.Forms.Panel()
        Me.ChartControl1 = New Syncfusion.Windows.Forms.Chart.ChartControl()
        Me.txtMaxDeltaP = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDiametro = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Checkprf = New System.Windows.Forms.CheckBox()
        Me.CtrImage1 = New TERMOLOG.Archivi.ctrImage()
        Me.txtCodice = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCapitolato = New System.Windows.Forms.TextBox()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTipo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtModello = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMArca = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkPreregolazione = New System.Windows.Forms.CheckBox()
        Me.txtKv = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.gridKv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelGrafico.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gridKv)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'gridKv
        '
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
        Me.gridKv.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridKv.ColCount = 2
        Me.gridKv.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        resources.ApplyResources(Me.gridKv, "gridKv")
        Me.gridKv.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.gridKv.Name = "gridKv"
        Me.gridKv.RowCount = 5
        Me.gridKv.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridKv.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeIntoCode
        Me.gridKv.ShowDisabledGridAsGray = True
        Me.gridKv.SmartSizeBox = False
        Me.gridKv.UseRightToLeftCompatibleTextBox = True
        Me.gridKv.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuovo, Me.btnAggiungi, Me.btnElimina})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnNuovo
        '
        Me.btnNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNuovo.Image = My.Resources.Resources.nuovo_
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        Me.btnNuovo.Name = "btnNuovo"
        '
        'btnAggiungi
        '
        Me.btnAggiungi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAggiungi.Image = My.Resources.Resources.Edit_16x16_72
        resources.ApplyResources(Me.btnAggiungi, "btnAggiungi")
        Me.btnAggiungi.Name = "btnAggiungi"
        '
        'btnElimina
        '
        Me.btnElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnElimina.Image = My.Resources.Resources.elimina_16
        resources.ApplyResources(Me.btnElimina, "btnElimina")
        Me.btnElimina.Name = "btnElimina"
        '
        'PanelGrafico
        '
        Me.PanelGrafico.Controls.Add(Me.ChartControl1)
        resources.ApplyResources(Me.PanelGrafico, "PanelGrafico")
        Me.PanelGrafico.Name = "PanelGrafico"
        '
        'ChartControl1
        '
        Me.ChartControl1.AddRandomSeries = False
        resources.ApplyResources(Me.ChartControl1, "ChartControl1")
        Me.ChartControl1.BorderAppearance.BaseColor = System.Drawing.Color.Silver
        Me.ChartControl1.BorderAppearance.FrameThickness = New Syncfusion.Windows.Forms.Chart.ChartThickness(1.0!, 1.0!, 1.0!, 1.0!)
        Me.ChartControl1.BorderAppearance.Interior.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.ChartControl1.BorderAppearance.Interior.Width = 1.0!
        Me.ChartControl1.ChartArea.CursorLocation = New System.Drawing.Point(0, 0)
        Me.ChartControl1.ChartArea.CursorReDraw = False
        Me.ChartControl1.DataSourceName = "[none]"
        Me.ChartControl1.IsWindowLess = False
        Me.ChartControl1.Legend.Location = CType(resources.GetObject("ChartControl1.Legend.Location"), System.Drawing.Point)
        Me.ChartControl1.Legend.Visible = CType(resources.GetObject("ChartControl1.Legend.Visible"), Boolean)
        Me.ChartControl1.Localize = Nothing
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.PrimaryXAxis.Crossing = Double.NaN
        Me.ChartControl1.PrimaryXAxis.ForeColor = System.Drawing.Color.Black
        Me.ChartControl1.PrimaryXAxis.GridLineType.BackColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryXAxis.Margin = True
        Me.ChartControl1.PrimaryYAxis.Crossing = Double.NaN
        Me.ChartControl1.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.Silver
        Me.ChartControl1.PrimaryYAxis.Margin = True
        Me.ChartControl1.ShowScrollBars = False
        Me.ChartControl1.Title.Name = "Default"
        '
        'txtMaxDeltaP
        '
        resources.ApplyResources(Me.txtMaxDeltaP, "txtMaxDeltaP")
        Me.txtMaxDeltaP.Name = "txtMaxDeltaP"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtDiametro
        '
        resources.ApplyResources(Me.txtDiametro, "txtDiametro")
        Me.txtDiametro.Name = "txtDiametro"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Checkprf
        '
        resources.ApplyResources(Me.Checkprf, "Checkprf")
        Me.Checkprf.BackColor = System.Drawing.Color.Transparent
        Me.Checkprf.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkprf.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Checkprf.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.Checkprf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Checkprf.Image = My.Resources.Resources.FavoriteStar_16x16
        Me.Checkprf.Name = "Checkprf"
        Me.Checkprf.UseVisualStyleBackColor = False
        '
        'CtrImage1
        '
        Me.CtrImage1.AllowDrop = True
        resources.ApplyResources(Me.CtrImage1, "CtrImage1")
        Me.CtrImage1.BackColor = System.Drawing.Color.White
        Me.CtrImage1.CartellaImmagine = Nothing
        Me.CtrImage1.Modificato = False
        Me.CtrImage1.Name = "CtrImage1"
        Me.CtrImage1.NomeImmagine = Nothing
        '
        'txtCodice
        '
        resources.ApplyResources(Me.txtCodice, "txtCodice")
        Me.txtCodice.Name = "txtCodice"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtCapitolato
        '
        resources.ApplyResources(Me.txtCapitolato, "txtCapitolato")
        Me.txtCapitolato.Name = "txtCapitolato"
        '
        'txtDescrizione
        '
        resources.ApplyResources(Me.txtDescrizione, "txtDescrizione")
        Me.txtDescrizione.Name = "txtDescrizione"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtTipo
        '
        resources.ApplyResources(Me.txtTipo, "txtTipo")
        Me.txtTipo.Name = "txtTipo"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtModello
        '
        resources.ApplyResources(Me.txtModello, "txtModello")
        Me.txtModello.Name = "txtModello"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtMArca
        '
        resources.ApplyResources(Me.txtMArca, "txtMArca")
        Me.txtMArca.Name = "txtMArca"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'chkPreregolazione
        '
        resources.ApplyResources(Me.chkPreregolazione, "chkPreregolazione")
        Me.chkPreregolazione.Checked = True
        Me.chkPreregolazione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreregolazione.Name = "chkPreregolazione"
        Me.chkPreregolazione.UseVisualStyleBackColor = True
        '
        'txtKv
        '
        resources.ApplyResources(Me.txtKv, "txtKv")
        Me.txtKv.Name = "txtKv"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'UcEditValvolaTermostatica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtKv)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.chkPreregolazione)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelGrafico)
        Me.Controls.Add(Me.txtMaxDeltaP)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtDiametro)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Checkprf)
        Me.Controls.Add(Me.CtrImage1)
        Me.Controls.Add(Me.txtCodice)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCapitolato)
        Me.Controls.Add(Me.txtDescrizione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTipo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtModello)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMArca)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UcEditValvolaTermostatica"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridKv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelGrafico.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents gridKv As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNuovo As ToolStripButton
    Friend WithEvents btnAggiungi As ToolStripButton
    Friend WithEvents btnElimina As ToolStripButton
    Friend WithEvents PanelGrafico As Panel
    Friend WithEvents ChartControl1 As Syncfusion.Windows.Forms.Chart.ChartControl
    Friend WithEvents txtMaxDeltaP As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDiametro As TextBox
    Friend WithEvents Label5 As Label
    Public WithEvents Checkprf As CheckBox
    Friend WithEvents CtrImage1 As ctrImage
    Friend WithEvents txtCodice As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtCapitolato As TextBox
    Friend WithEvents txtDescrizione As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTipo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtModello As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtMArca As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkPreregolazione As CheckBox
    Friend WithEvents txtKv As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label7 As Label
End Class
