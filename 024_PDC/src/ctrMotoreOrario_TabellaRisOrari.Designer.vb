<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrMotoreOrario_TabellaRisOrari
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrMotoreOrario_TabellaRisOrari))
        Me.gridCalcolo = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.CalendarDal = New RensaTra.Controlli.LogicalCalendar(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolStrip_GridCalcolo = New System.Windows.Forms.ToolStrip()
        Me.btnEsporta_Calcolo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStampa_Calcolo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.gridCalcolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip_GridCalcolo.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'gridCalcolo
        '
        Me.gridCalcolo.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.gridCalcolo.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.gridCalcolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCalcolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridCalcolo.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.gridCalcolo.Location = New System.Drawing.Point(0, 32)
        Me.gridCalcolo.Name = "gridCalcolo"
        Me.gridCalcolo.Properties.RowHeaders = False
        Me.gridCalcolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gridCalcolo.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 25)})
        Me.gridCalcolo.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.gridCalcolo.ShowRowHeaders = False
        Me.gridCalcolo.Size = New System.Drawing.Size(974, 523)
        Me.gridCalcolo.SmartSizeBox = False
        Me.gridCalcolo.TabIndex = 98
        Me.gridCalcolo.UseRightToLeftCompatibleTextBox = True
        Me.gridCalcolo.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnChiudi)
        Me.Panel1.Controls.Add(Me.CalendarDal)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Panel1.Location = New System.Drawing.Point(66, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(253, 245)
        Me.Panel1.TabIndex = 100
        Me.Panel1.Visible = False
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.Location = New System.Drawing.Point(9, 202)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 23)
        Me.btnChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btnChiudi.TabIndex = 26
        Me.btnChiudi.Text = "Chiudi"
        '
        'CalendarDal
        '
        Me.CalendarDal.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.CalendarDal.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CalendarDal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CalendarDal.Location = New System.Drawing.Point(9, 34)
        Me.CalendarDal.MaxSelectionCount = 1
        Me.CalendarDal.Name = "CalendarDal"
        Me.CalendarDal.ShowToday = False
        Me.CalendarDal.ShowTodayCircle = False
        Me.CalendarDal.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(5, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 19)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Vai al giorno"
        '
        'ToolStrip_GridCalcolo
        '
        Me.ToolStrip_GridCalcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ToolStrip_GridCalcolo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip_GridCalcolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsporta_Calcolo, Me.ToolStripSeparator3, Me.btnStampa_Calcolo, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton2})
        Me.ToolStrip_GridCalcolo.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip_GridCalcolo.Name = "ToolStrip_GridCalcolo"
        Me.ToolStrip_GridCalcolo.Size = New System.Drawing.Size(974, 26)
        Me.ToolStrip_GridCalcolo.TabIndex = 99
        Me.ToolStrip_GridCalcolo.Text = "ToolStrip1"
        '
        'btnEsporta_Calcolo
        '
        Me.btnEsporta_Calcolo.AutoToolTip = False
        Me.btnEsporta_Calcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnEsporta_Calcolo.Image = CType(resources.GetObject("btnEsporta_Calcolo.Image"), System.Drawing.Image)
        Me.btnEsporta_Calcolo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsporta_Calcolo.Name = "btnEsporta_Calcolo"
        Me.btnEsporta_Calcolo.Size = New System.Drawing.Size(75, 23)
        Me.btnEsporta_Calcolo.Text = "Esporta"
        Me.btnEsporta_Calcolo.ToolTipText = "Esporta i risultati in formato Excel compatibile"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'btnStampa_Calcolo
        '
        Me.btnStampa_Calcolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnStampa_Calcolo.Image = CType(resources.GetObject("btnStampa_Calcolo.Image"), System.Drawing.Image)
        Me.btnStampa_Calcolo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampa_Calcolo.Name = "btnStampa_Calcolo"
        Me.btnStampa_Calcolo.Size = New System.Drawing.Size(75, 23)
        Me.btnStampa_Calcolo.Text = "Stampa"
        Me.btnStampa_Calcolo.ToolTipText = "Stampa"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Vai alla data..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(109, 23)
        Me.ToolStripButton2.Text = "Mostra legenda"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 26)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(974, 6)
        Me.Line1.TabIndex = 101
        Me.Line1.Text = "Line1"
        '
        'ctrMotoreOrario_TabellaRisOrari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gridCalcolo)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.ToolStrip_GridCalcolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrMotoreOrario_TabellaRisOrari"
        Me.Size = New System.Drawing.Size(974, 555)
        CType(Me.gridCalcolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip_GridCalcolo.ResumeLayout(False)
        Me.ToolStrip_GridCalcolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents gridCalcolo As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip_GridCalcolo As System.Windows.Forms.ToolStrip
    Friend WithEvents btnEsporta_Calcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStampa_Calcolo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalendarDal As RensaTra.Controlli.LogicalCalendar
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX

End Class
