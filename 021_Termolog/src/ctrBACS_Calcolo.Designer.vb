<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrBACS_Calcolo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrBACS_Calcolo))
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Me.ToolStripCalcolo = New System.Windows.Forms.ToolStrip()
        Me.butCalcola = New System.Windows.Forms.ToolStripButton()
        Me.butClasse = New System.Windows.Forms.ToolStripDropDownButton()
        Me.butClasseA = New System.Windows.Forms.ToolStripMenuItem()
        Me.butClasseB = New System.Windows.Forms.ToolStripMenuItem()
        Me.butClasseC = New System.Windows.Forms.ToolStripMenuItem()
        Me.butClasseD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.butClasseNormativa = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.butEsporta = New System.Windows.Forms.ToolStripButton()
        Me.butStampa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.butTip = New System.Windows.Forms.ToolStripButton()
        Me.pnlRisultati = New System.Windows.Forms.Panel()
        Me.GridRisultati = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.pnlTarga = New System.Windows.Forms.Panel()
        Me.tipBACS = New RensaTra.Controlli.LogicalTipBox(Me.components)
        Me.ToolStripCalcolo.SuspendLayout()
        Me.pnlRisultati.SuspendLayout()
        CType(Me.GridRisultati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tipBACS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripCalcolo
        '
        Me.ToolStripCalcolo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ToolStripCalcolo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripCalcolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butCalcola, Me.butClasse, Me.ToolStripSeparator2, Me.butEsporta, Me.butStampa, Me.ToolStripSeparator3, Me.butTip})
        Me.ToolStripCalcolo.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripCalcolo.Name = "ToolStripCalcolo"
        Me.ToolStripCalcolo.Size = New System.Drawing.Size(816, 33)
        Me.ToolStripCalcolo.TabIndex = 723
        Me.ToolStripCalcolo.Text = "ToolStripVerifiche"
        Me.ToolStripCalcolo.Visible = False
        '
        'butCalcola
        '
        Me.butCalcola.AutoToolTip = False
        Me.butCalcola.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butCalcola.Name = "butCalcola"
        Me.butCalcola.Size = New System.Drawing.Size(45, 22)
        Me.butCalcola.Text = "Calcola"
        Me.butCalcola.ToolTipText = "Ricalcola il coefficiente per i sistemi BACS installati"
        '
        'butClasse
        '
        Me.butClasse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.butClasseA, Me.butClasseB, Me.butClasseC, Me.butClasseD, Me.ToolStripSeparator1, Me.butClasseNormativa})
        Me.butClasse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butClasse.Name = "butClasse"
        Me.butClasse.Size = New System.Drawing.Size(91, 22)
        Me.butClasse.Text = "Imposta classe"
        Me.butClasse.ToolTipText = "Imposta tutti i controlli alla classe indicata (o superiore se non prevista)"
        '
        'butClasseA
        '
        Me.butClasseA.Name = "butClasseA"
        Me.butClasseA.Size = New System.Drawing.Size(180, 22)
        Me.butClasseA.Text = "A"
        Me.butClasseA.ToolTipText = "Imposta tutti i controlli in classe A"
        '
        'butClasseB
        '
        Me.butClasseB.Name = "butClasseB"
        Me.butClasseB.Size = New System.Drawing.Size(180, 22)
        Me.butClasseB.Text = "B"
        Me.butClasseB.ToolTipText = "Imposta tutti i controlli in classe B"
        '
        'butClasseC
        '
        Me.butClasseC.Name = "butClasseC"
        Me.butClasseC.Size = New System.Drawing.Size(180, 22)
        Me.butClasseC.Text = "C"
        Me.butClasseC.ToolTipText = "Imposta tutti i controlli in classe C"
        '
        'butClasseD
        '
        Me.butClasseD.Name = "butClasseD"
        Me.butClasseD.Size = New System.Drawing.Size(180, 22)
        Me.butClasseD.Text = "D"
        Me.butClasseD.ToolTipText = "Imposta tutti i controlli in classe D"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'butClasseNormativa
        '
        Me.butClasseNormativa.Name = "butClasseNormativa"
        Me.butClasseNormativa.Size = New System.Drawing.Size(180, 22)
        Me.butClasseNormativa.Text = "Minimo da normativa"
        Me.butClasseNormativa.ToolTipText = "Imposta tutti i controlli al minimo previsto da normativa (B)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'butEsporta
        '
        Me.butEsporta.AutoToolTip = False
        Me.butEsporta.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.butEsporta.Image = CType(resources.GetObject("butEsporta.Image"), System.Drawing.Image)
        Me.butEsporta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butEsporta.Name = "butEsporta"
        Me.butEsporta.Size = New System.Drawing.Size(64, 22)
        Me.butEsporta.Text = "Esporta"
        Me.butEsporta.ToolTipText = "Esporta i risultati in formato Excel compatibile"
        '
        'butStampa
        '
        Me.butStampa.AutoToolTip = False
        Me.butStampa.Image = CType(resources.GetObject("butStampa.Image"), System.Drawing.Image)
        Me.butStampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butStampa.Name = "butStampa"
        Me.butStampa.Size = New System.Drawing.Size(63, 22)
        Me.butStampa.Text = "Stampa"
        Me.butStampa.ToolTipText = "Stampa i risultati"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'butTip
        '
        Me.butTip.AutoToolTip = False
        Me.butTip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.butTip.Name = "butTip"
        Me.butTip.Size = New System.Drawing.Size(25, 22)
        Me.butTip.Text = "Tip"
        Me.butTip.ToolTipText = "Tutorial sui sistemi BACS"
        '
        'pnlRisultati
        '
        Me.pnlRisultati.AutoScroll = True
        Me.pnlRisultati.Controls.Add(Me.GridRisultati)
        Me.pnlRisultati.Controls.Add(Me.pnlTarga)
        Me.pnlRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRisultati.Location = New System.Drawing.Point(0, 0)
        Me.pnlRisultati.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlRisultati.Name = "pnlRisultati"
        Me.pnlRisultati.Size = New System.Drawing.Size(816, 744)
        Me.pnlRisultati.TabIndex = 724
        '
        'GridRisultati
        '
        Me.GridRisultati.AccelerateScrolling = CType(2, Syncfusion.Windows.Forms.AccelerateScrollingBehavior)
        Me.GridRisultati.AllowDrop = True
        GridBaseStyle1.Name = "Standard"
        GridBaseStyle1.StyleInfo.Font.Facename = "Tahoma"
        GridBaseStyle1.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Window)
        GridBaseStyle2.Name = "Header"
        GridBaseStyle2.StyleInfo.Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(CType(1, Syncfusion.Windows.Forms.Grid.GridBorderStyle))
        GridBaseStyle2.StyleInfo.CellType = "Header"
        GridBaseStyle2.StyleInfo.Font.Bold = True
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke)
        GridBaseStyle2.StyleInfo.VerticalAlignment = CType(1, Syncfusion.Windows.Forms.Grid.GridVerticalAlignment)
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = CType(0, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = CType(2, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment)
        Me.GridRisultati.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.GridRisultati.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.GridRisultati.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.GridRisultati.DefaultGridBorderStyle = CType(2, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.GridRisultati.DefaultRowHeight = 18
        Me.GridRisultati.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridRisultati.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        Me.GridRisultati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridRisultati.GridVisualStyles = CType(4, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.GridRisultati.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.GridRisultati.Location = New System.Drawing.Point(0, 166)
        Me.GridRisultati.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridRisultati.Name = "GridRisultati"
        Me.GridRisultati.OptimizeInsertRemoveCells = True
        Me.GridRisultati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GridRisultati.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 21)})
        Me.GridRisultati.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.GridRisultati.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.GridRisultati.Size = New System.Drawing.Size(816, 462)
        Me.GridRisultati.SmartSizeBox = False
        Me.GridRisultati.TabIndex = 1
        Me.GridRisultati.ThemeName = "Office2007Silver"
        Me.GridRisultati.ThemesEnabled = True
        '
        'pnlTarga
        '
        Me.pnlTarga.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTarga.Location = New System.Drawing.Point(0, 0)
        Me.pnlTarga.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlTarga.Name = "pnlTarga"
        Me.pnlTarga.Size = New System.Drawing.Size(816, 166)
        Me.pnlTarga.TabIndex = 0
        '
        'tipBACS
        '
        Me.tipBACS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tipBACS.Image = CType(resources.GetObject("tipBACS.Image"), System.Drawing.Image)
        Me.tipBACS.Location = New System.Drawing.Point(380, 4)
        Me.tipBACS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tipBACS.Name = "tipBACS"
        Me.tipBACS.Size = New System.Drawing.Size(16, 16)
        Me.tipBACS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.tipBACS.TabIndex = 0
        Me.tipBACS.TabStop = False
        Me.tipBACS.Visible = False
        '
        'ctrBACS_Calcolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tipBACS)
        Me.Controls.Add(Me.pnlRisultati)
        Me.Controls.Add(Me.ToolStripCalcolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "ctrBACS_Calcolo"
        Me.Size = New System.Drawing.Size(816, 744)
        Me.ToolStripCalcolo.ResumeLayout(False)
        Me.ToolStripCalcolo.PerformLayout()
        Me.pnlRisultati.ResumeLayout(False)
        CType(Me.GridRisultati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tipBACS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents ToolStripCalcolo As ToolStrip
    Private WithEvents butCalcola As ToolStripButton
    Private WithEvents ToolStripSeparator2 As ToolStripSeparator
    Private WithEvents butEsporta As ToolStripButton
    Private WithEvents butStampa As ToolStripButton
    Private WithEvents pnlRisultati As Panel
    Private WithEvents pnlTarga As Panel
    Friend WithEvents GridRisultati As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents butClasse As ToolStripDropDownButton
    Private WithEvents butClasseA As ToolStripMenuItem
    Private WithEvents butClasseB As ToolStripMenuItem
    Private WithEvents butClasseC As ToolStripMenuItem
    Private WithEvents butClasseD As ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private WithEvents butClasseNormativa As ToolStripMenuItem
    Private WithEvents ToolStripSeparator3 As ToolStripSeparator
    Private WithEvents butTip As ToolStripButton
    Private WithEvents tipBACS As RensaTra.Controlli.LogicalTipBox
End Class
