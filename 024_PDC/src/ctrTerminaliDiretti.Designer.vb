<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTerminaliDiretti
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
        Dim GridCellInfo2 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.btnHoverArchivio = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverDown = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverUp = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnhoverNuovaRiga = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnhoverElimina = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnHoverDuplica = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AggiungiRigaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PanelTitolo.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'foglio
        '
        Me.foglio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.ClickOnCell
        Me.foglio.AllowDrop = True
        Me.foglio.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglio.ControllerOptions = CType(((((Syncfusion.Windows.Forms.Grid.GridControllerOptions.ClickCells Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragSelectRowOrColumn) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.SelectCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.ResizeCells) _
            Or Syncfusion.Windows.Forms.Grid.GridControllerOptions.DragColumnHeader), Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.foglio.DefaultGridBorderStyle = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Office2016DarkGray
        Me.foglio.DefaultRowHeight = 20
        Me.foglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.foglio.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.GoToNextCellExpandRows
        Me.foglio.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.foglio.ForeColor = System.Drawing.SystemColors.ControlText
        GridCellInfo2.Col = -1
        GridCellInfo2.Row = -1
        GridCellInfo2.StyleInfo.Font.Bold = False
        GridCellInfo2.StyleInfo.Font.Facename = "Segoe UI"
        GridCellInfo2.StyleInfo.Font.Italic = False
        GridCellInfo2.StyleInfo.Font.Size = 8.25!
        GridCellInfo2.StyleInfo.Font.Strikeout = False
        GridCellInfo2.StyleInfo.Font.Underline = False
        GridCellInfo2.StyleInfo.Font.Unit = System.Drawing.GraphicsUnit.Point
        Me.foglio.GridCells.AddRange(New Syncfusion.Windows.Forms.Grid.GridCellInfo() {GridCellInfo2})
        Me.foglio.GridOfficeScrollBars = Syncfusion.Windows.Forms.OfficeScrollBars.Office2007
        Me.foglio.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016White
        Me.foglio.Location = New System.Drawing.Point(46, 37)
        Me.foglio.MetroScrollBars = True
        Me.foglio.Name = "foglio"
        Me.foglio.OptimizeInsertRemoveCells = True
        Me.foglio.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.foglio.Properties.MarkColHeader = True
        Me.foglio.Properties.MarkRowHeader = True
        Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.foglio.SerializeCellsBehavior = Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior.IncludeDefault
        Me.foglio.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayAlways
        Me.foglio.Size = New System.Drawing.Size(940, 529)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 178
        Me.foglio.ThemeName = "Metro"
        Me.foglio.UnHideColsOnDblClick = False
        '
        'btnHoverArchivio
        '
        Me.btnHoverArchivio.BackColor = System.Drawing.Color.White
        Me.btnHoverArchivio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverArchivio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverArchivio.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverArchivio.Name = "btnHoverArchivio"
        Me.btnHoverArchivio.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverArchivio.Symbol = ""
        Me.btnHoverArchivio.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverArchivio.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverArchivio.SymbolSize = 16.0!
        Me.btnHoverArchivio.TabIndex = 183
        Me.btnHoverArchivio.Text = "Archivio"
        Me.btnHoverArchivio.Visible = False
        '
        'btnHoverDown
        '
        Me.btnHoverDown.BackColor = System.Drawing.Color.White
        Me.btnHoverDown.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverDown.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverDown.Name = "btnHoverDown"
        Me.btnHoverDown.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverDown.Symbol = ""
        Me.btnHoverDown.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDown.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDown.SymbolSize = 16.0!
        Me.btnHoverDown.TabIndex = 182
        Me.btnHoverDown.Text = "SymbolBox3"
        Me.btnHoverDown.Visible = False
        '
        'btnHoverUp
        '
        Me.btnHoverUp.BackColor = System.Drawing.Color.White
        Me.btnHoverUp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnHoverUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHoverUp.Location = New System.Drawing.Point(0, 0)
        Me.btnHoverUp.Name = "btnHoverUp"
        Me.btnHoverUp.Size = New System.Drawing.Size(26, 26)
        Me.btnHoverUp.Symbol = ""
        Me.btnHoverUp.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverUp.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverUp.SymbolSize = 16.0!
        Me.btnHoverUp.TabIndex = 181
        Me.btnHoverUp.Text = "SymbolBox3"
        Me.btnHoverUp.Visible = False
        '
        'btnhoverNuovaRiga
        '
        Me.btnhoverNuovaRiga.BackColor = System.Drawing.Color.White
        Me.btnhoverNuovaRiga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverNuovaRiga.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverNuovaRiga.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverNuovaRiga.Name = "btnhoverNuovaRiga"
        Me.btnhoverNuovaRiga.Size = New System.Drawing.Size(32, 23)
        Me.btnhoverNuovaRiga.Symbol = ""
        Me.btnhoverNuovaRiga.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverNuovaRiga.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverNuovaRiga.TabIndex = 23
        Me.btnhoverNuovaRiga.Text = "SymbolBox1"
        Me.btnhoverNuovaRiga.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnhoverNuovaRiga)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(6, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(40, 529)
        Me.Panel1.TabIndex = 185
        Me.Panel1.Visible = False
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.Label1)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(6, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(980, 37)
        Me.PanelTitolo.TabIndex = 186
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Split"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 566)
        Me.Splitter1.TabIndex = 184
        Me.Splitter1.TabStop = False
        Me.Splitter1.Visible = False
        '
        'btnhoverElimina
        '
        Me.btnhoverElimina.BackColor = System.Drawing.Color.White
        Me.btnhoverElimina.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnhoverElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnhoverElimina.Location = New System.Drawing.Point(0, 0)
        Me.btnhoverElimina.Name = "btnhoverElimina"
        Me.btnhoverElimina.Size = New System.Drawing.Size(26, 26)
        Me.btnhoverElimina.Symbol = ""
        Me.btnhoverElimina.SymbolColor = System.Drawing.Color.Gray
        Me.btnhoverElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnhoverElimina.SymbolSize = 16.0!
        Me.btnhoverElimina.TabIndex = 179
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
        Me.btnHoverDuplica.Symbol = ""
        Me.btnHoverDuplica.SymbolColor = System.Drawing.Color.Gray
        Me.btnHoverDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnHoverDuplica.SymbolSize = 16.0!
        Me.btnHoverDuplica.TabIndex = 180
        Me.btnHoverDuplica.Text = "SymbolBox3"
        Me.btnHoverDuplica.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiungiRigaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.DuplicaToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 98)
        '
        'AggiungiRigaToolStripMenuItem
        '
        Me.AggiungiRigaToolStripMenuItem.Name = "AggiungiRigaToolStripMenuItem"
        Me.AggiungiRigaToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.AggiungiRigaToolStripMenuItem.Text = "Aggiungi"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'ctrTerminaliDiretti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.foglio)
        Me.Controls.Add(Me.btnHoverArchivio)
        Me.Controls.Add(Me.btnHoverDown)
        Me.Controls.Add(Me.btnHoverUp)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.btnhoverElimina)
        Me.Controls.Add(Me.btnHoverDuplica)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrTerminaliDiretti"
        Me.Size = New System.Drawing.Size(986, 566)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnHoverArchivio As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverDown As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverUp As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnhoverNuovaRiga As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnhoverElimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverDuplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AggiungiRigaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
