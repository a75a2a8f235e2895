<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStrutture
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
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.btnHoverUp = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverDown = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnhoverNuovaRiga = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnhoverElimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverDuplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelArchivio = New System.Windows.Forms.Panel()
        Me.btnHoverArchivio = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'foglio
        '
        Me.foglio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell
        Me.foglio.AllowDrop = True
        Me.foglio.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.foglio.ApplyVisualStyles = False
        Me.foglio.ColCount = 30
        Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglio.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ExcelLikeSelection), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.foglio.DefaultRowHeight = 20
        Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        Me.foglio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo1.Col = -1
        GridCellInfo1.Row = -1
        GridCellInfo1.StyleInfo.Font.Bold = False
        GridCellInfo1.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo1.StyleInfo.Font.Italic = False
        GridCellInfo1.StyleInfo.Font.Size = 8.25!
        GridCellInfo1.StyleInfo.Font.Strikeout = False
        GridCellInfo1.StyleInfo.Font.Underline = False
        GridCellInfo1.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo1})
        Me.foglio.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Metro
        Me.foglio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Metro
        Me.foglio.Location = New System.Drawing.Point(435, 0)
        Me.foglio.MetroScrollBars = True
        Me.foglio.Name = "foglio"
        Me.foglio.OptimizeInsertRemoveCells = True
        Me.foglio.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.foglio.Properties.MarkColHeader = True
        Me.foglio.Properties.MarkRowHeader = True
        Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglio.RowCount = 7
        Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.SerializeAsRangeStylesIntoCode
        Me.foglio.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.HideAlways
        Me.foglio.Size = New System.Drawing.Size(627, 460)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 23
        Me.foglio.ThemeName = "Metro"
        Me.foglio.ThemesEnabled = True
        Me.foglio.UnHideColsOnDblClick = False
        '
        'btnHoverUp
        '
        Me.btnHoverUp.BackColor = System.Drawing.Color.White
        Me.btnHoverUp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverUp.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverUp.Name = "btnHoverUp"
        Me.btnHoverUp.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverUp.Symbol = "57946"
        Me.btnHoverUp.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverUp.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverUp.SymbolSize = 16!
        Me.btnHoverUp.TabIndex = 33
        Me.btnHoverUp.Text = "SymbolBox3"
        Me.btnHoverUp.Visible = False
        '
        'btnHoverDown
        '
        Me.btnHoverDown.BackColor = System.Drawing.Color.White
        Me.btnHoverDown.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverDown.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverDown.Name = "btnHoverDown"
        Me.btnHoverDown.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverDown.Symbol = "57944"
        Me.btnHoverDown.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDown.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDown.SymbolSize = 16!
        Me.btnHoverDown.TabIndex = 34
        Me.btnHoverDown.Text = "SymbolBox3"
        Me.btnHoverDown.Visible = False
        '
        'btnhoverNuovaRiga
        '
        Me.btnhoverNuovaRiga.BackColor = System.Drawing.Color.White
        Me.btnhoverNuovaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverNuovaRiga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverNuovaRiga.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverNuovaRiga.Name = "btnhoverNuovaRiga"
        Me.btnhoverNuovaRiga.Size = New System.Drawing.Size(32, 23)
        Me.btnhoverNuovaRiga.Symbol = "57672"
        Me.btnhoverNuovaRiga.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverNuovaRiga.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverNuovaRiga.TabIndex = 23
        Me.btnhoverNuovaRiga.Text = "SymbolBox1"
        Me.btnhoverNuovaRiga.Visible = False
        '
        'btnhoverElimina
        '
        Me.btnhoverElimina.BackColor = System.Drawing.Color.White
        Me.btnhoverElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverElimina.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverElimina.Name = "btnhoverElimina"
        Me.btnhoverElimina.Size = New System.Drawing.Size(26, 26)
        Me.btnhoverElimina.Symbol = "57676"
        Me.btnhoverElimina.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverElimina.SymbolSize = 16!
        Me.btnhoverElimina.TabIndex = 24
        Me.btnhoverElimina.Text = "SymbolBox2"
        Me.btnhoverElimina.Visible = False
        '
        'btnHoverDuplica
        '
        Me.btnHoverDuplica.BackColor = System.Drawing.Color.White
        Me.btnHoverDuplica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverDuplica.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverDuplica.Name = "btnHoverDuplica"
        Me.btnHoverDuplica.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverDuplica.Symbol = "57677"
        Me.btnHoverDuplica.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDuplica.SymbolSize = 16!
        Me.btnHoverDuplica.TabIndex = 25
        Me.btnHoverDuplica.Text = "SymbolBox3"
        Me.btnHoverDuplica.Visible = False
        '
        'PanelArchivio
        '
        Me.PanelArchivio.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelArchivio.Location = New System.Drawing.Point(0, 0)
        Me.PanelArchivio.Name = "PanelArchivio"
        Me.PanelArchivio.Size = New System.Drawing.Size(400, 460)
        Me.PanelArchivio.TabIndex = 35
        Me.PanelArchivio.Visible = False
        '
        'btnHoverArchivio
        '
        Me.btnHoverArchivio.BackColor = System.Drawing.Color.White
        Me.btnHoverArchivio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverArchivio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverArchivio.Location = New System.Drawing.Point(406, 3)
        Me.btnHoverArchivio.Name = "btnHoverArchivio"
        Me.btnHoverArchivio.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverArchivio.Symbol = "59582"
        Me.btnHoverArchivio.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverArchivio.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverArchivio.SymbolSize = 16!
        Me.btnHoverArchivio.TabIndex = 37
        Me.btnHoverArchivio.Text = "Archivio"
        Me.btnHoverArchivio.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnhoverNuovaRiga)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(400, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(35, 460)
        Me.Panel1.TabIndex = 38
        '
        'ctrStrutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.foglio)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnHoverArchivio)
        Me.Controls.Add(Me.PanelArchivio)
        Me.Controls.Add(Me.btnHoverUp)
        Me.Controls.Add(Me.btnHoverDuplica)
        Me.Controls.Add(Me.btnhoverElimina)
        Me.Controls.Add(Me.btnHoverDown)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrStrutture"
        Me.Size = New System.Drawing.Size(1062, 460)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnHoverUp As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverDown As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnhoverNuovaRiga As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnhoverElimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverDuplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelArchivio As System.Windows.Forms.Panel
    Friend WithEvents btnHoverArchivio As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CtrSelettoreStrutture1 As TERMOLOG.Archivi.ctrSelettoreStrutture

End Class
