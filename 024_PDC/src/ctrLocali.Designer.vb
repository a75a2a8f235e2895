<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrLocali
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
        Dim GridBaseStyle1 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle2 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle3 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridBaseStyle4 As Syncfusion.Windows.Forms.Grid.GridBaseStyle = New Syncfusion.Windows.Forms.Grid.GridBaseStyle()
        Dim GridCellInfo1 As Syncfusion.Windows.Forms.Grid.GridCellInfo = New Syncfusion.Windows.Forms.Grid.GridCellInfo()
        Me.foglio = New Syncfusion.Windows.Forms.Grid.GridControl()
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.btnAvanti = New DevComponents.DotNetBar.ButtonX()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonX()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelProgrammazione = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNomeLocale = New System.Windows.Forms.Label()
        Me.btnRegistraPerTutti = New DevComponents.DotNetBar.ButtonX()
        Me.PanelGeneratori = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelTabPDC8 = New System.Windows.Forms.Panel()
        Me.btnTabPDC8 = New DevComponents.DotNetBar.ButtonX()
        Me.panelTabPDC7 = New System.Windows.Forms.Panel()
        Me.btnTabPDC7 = New DevComponents.DotNetBar.ButtonX()
        Me.panelTabPDC6 = New System.Windows.Forms.Panel()
        Me.btnTabPDC6 = New DevComponents.DotNetBar.ButtonX()
        Me.panelTabPDC5 = New System.Windows.Forms.Panel()
        Me.panelTabPDC4 = New System.Windows.Forms.Panel()
        Me.panelTabPDC3 = New System.Windows.Forms.Panel()
        Me.panelTabPDC2 = New System.Windows.Forms.Panel()
        Me.panelTabPDC1 = New System.Windows.Forms.Panel()
        Me.btnTabPDC5 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC4 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC3 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC2 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTabPDC1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CtrProgrammazioneP = New PDC.ctrProgrammazione()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtrProgrammazioneV = New PDC.ctrProgrammazione()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtrProgrammazioneC = New PDC.ctrProgrammazione()
        Me.CtrProgrammazioneH = New PDC.ctrProgrammazione()
        Me.PanelLocali = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SymbolBox1 = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTitolo.SuspendLayout()
        Me.PanelProgrammazione.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelGeneratori.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelLocali.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'foglio
        '
        Me.foglio.ActivateCurrentCellBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridCellActivateAction)
        Me.foglio.AllowDrop = True
        Me.foglio.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(94, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(222, Byte), Integer))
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
        GridBaseStyle2.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(4, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle2.StyleInfo.VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        GridBaseStyle3.Name = "Row Header"
        GridBaseStyle3.StyleInfo.BaseStyle = "Header"
        GridBaseStyle3.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        GridBaseStyle3.StyleInfo.Interior = New Syncfusion.Drawing.BrushInfo(CType(3, Syncfusion.Drawing.GradientStyle), System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(184, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(216, Byte), Integer)))
        GridBaseStyle4.Name = "Column Header"
        GridBaseStyle4.StyleInfo.BaseStyle = "Header"
        GridBaseStyle4.StyleInfo.HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        Me.foglio.BaseStylesMap.AddRange(New Syncfusion.Windows.Forms.Grid.GridBaseStyle() {GridBaseStyle1, GridBaseStyle2, GridBaseStyle3, GridBaseStyle4})
        Me.foglio.ColWidthEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridColWidth() {New Syncfusion.Windows.Forms.Grid.GridColWidth(0, 35)})
        Me.foglio.ControllerOptions = CType(115, Syncfusion.Windows.Forms.Grid.GridControllerOptions)
        Me.foglio.DefaultGridBorderStyle = CType(6, Syncfusion.Windows.Forms.Grid.GridBorderStyle)
        Me.foglio.DefaultRowHeight = 20
        Me.foglio.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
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
        Me.foglio.GridOfficeScrollBars = CType(2, Syncfusion.Windows.Forms.OfficeScrollBars)
        Me.foglio.GridVisualStyles = CType(12, Syncfusion.Windows.Forms.GridVisualStyles)
        Me.foglio.Location = New System.Drawing.Point(33, 38)
        Me.foglio.MetroScrollBars = True
        Me.foglio.Name = "foglio"
        Me.foglio.OptimizeInsertRemoveCells = True
        Me.foglio.Properties.GridLineColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.foglio.Properties.MarkColHeader = True
        Me.foglio.Properties.MarkRowHeader = True
        Me.foglio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.foglio.RowHeightEntries.AddRange(New Syncfusion.Windows.Forms.Grid.GridRowHeight() {New Syncfusion.Windows.Forms.Grid.GridRowHeight(0, 29)})
        Me.foglio.SerializeCellsBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridSerializeCellsBehavior)
        Me.foglio.ShowCurrentCellBorderBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.foglio.Size = New System.Drawing.Size(1076, 66)
        Me.foglio.SmartSizeBox = False
        Me.foglio.TabIndex = 27
        Me.foglio.ThemeName = "Metro"
        Me.foglio.ThemesEnabled = True
        Me.foglio.UnHideColsOnDblClick = False
        Me.foglio.VScrollBehavior = CType(0, Syncfusion.Windows.Forms.Grid.GridScrollbarMode)
        '
        'PanelTitolo
        '
        Me.PanelTitolo.Controls.Add(Me.btnAvanti)
        Me.PanelTitolo.Controls.Add(Me.btnIndietro)
        Me.PanelTitolo.Controls.Add(Me.Label6)
        Me.PanelTitolo.Controls.Add(Me.Label9)
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(1438, 100)
        Me.PanelTitolo.TabIndex = 28
        Me.PanelTitolo.Visible = False
        '
        'btnAvanti
        '
        Me.btnAvanti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAvanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAvanti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnAvanti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnAvanti.Location = New System.Drawing.Point(0, 0)
        Me.btnAvanti.Name = "btnAvanti"
        Me.btnAvanti.Size = New System.Drawing.Size(85, 33)
        Me.btnAvanti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAvanti.TabIndex = 24
        Me.btnAvanti.Text = "Avanti"
        Me.btnAvanti.Visible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnIndietro.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnIndietro.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnIndietro.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnIndietro.Location = New System.Drawing.Point(0, 0)
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.Size = New System.Drawing.Size(85, 33)
        Me.btnIndietro.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnIndietro.TabIndex = 25
        Me.btnIndietro.Text = "Indietro"
        Me.btnIndietro.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(593, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(233, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tuttei locali presenti nell'edificio o nell'appartamento"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(590, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "I locali"
        '
        'PanelProgrammazione
        '
        Me.PanelProgrammazione.AutoScroll = True
        Me.PanelProgrammazione.Controls.Add(Me.Panel2)
        Me.PanelProgrammazione.Controls.Add(Me.btnRegistraPerTutti)
        Me.PanelProgrammazione.Controls.Add(Me.PanelGeneratori)
        Me.PanelProgrammazione.Controls.Add(Me.ButtonX4)
        Me.PanelProgrammazione.Controls.Add(Me.Label4)
        Me.PanelProgrammazione.Controls.Add(Me.CtrProgrammazioneP)
        Me.PanelProgrammazione.Controls.Add(Me.ButtonX3)
        Me.PanelProgrammazione.Controls.Add(Me.ButtonX2)
        Me.PanelProgrammazione.Controls.Add(Me.ButtonX1)
        Me.PanelProgrammazione.Controls.Add(Me.Label3)
        Me.PanelProgrammazione.Controls.Add(Me.CtrProgrammazioneV)
        Me.PanelProgrammazione.Controls.Add(Me.Label2)
        Me.PanelProgrammazione.Controls.Add(Me.Label1)
        Me.PanelProgrammazione.Controls.Add(Me.CtrProgrammazioneC)
        Me.PanelProgrammazione.Controls.Add(Me.CtrProgrammazioneH)
        Me.PanelProgrammazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelProgrammazione.Location = New System.Drawing.Point(0, 241)
        Me.PanelProgrammazione.Name = "PanelProgrammazione"
        Me.PanelProgrammazione.Size = New System.Drawing.Size(1438, 620)
        Me.PanelProgrammazione.TabIndex = 30
        Me.PanelProgrammazione.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblNomeLocale)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 70)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1438, 30)
        Me.Panel2.TabIndex = 43
        '
        'lblNomeLocale
        '
        Me.lblNomeLocale.AutoSize = True
        Me.lblNomeLocale.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Italic)
        Me.lblNomeLocale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNomeLocale.Location = New System.Drawing.Point(26, 6)
        Me.lblNomeLocale.Name = "lblNomeLocale"
        Me.lblNomeLocale.Size = New System.Drawing.Size(258, 19)
        Me.lblNomeLocale.TabIndex = 40
        Me.lblNomeLocale.Text = "Seleziona le caselle e imposta i setpoint"
        '
        'btnRegistraPerTutti
        '
        Me.btnRegistraPerTutti.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRegistraPerTutti.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.btnRegistraPerTutti.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRegistraPerTutti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRegistraPerTutti.FocusCuesEnabled = False
        Me.btnRegistraPerTutti.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnRegistraPerTutti.Image = Global.PDC.My.Resources.Resources.clone_solid_1
        Me.btnRegistraPerTutti.Location = New System.Drawing.Point(583, 544)
        Me.btnRegistraPerTutti.Name = "btnRegistraPerTutti"
        Me.btnRegistraPerTutti.Size = New System.Drawing.Size(232, 35)
        Me.btnRegistraPerTutti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRegistraPerTutti.TabIndex = 42
        Me.btnRegistraPerTutti.Text = "Applica a tutti i locali"
        '
        'PanelGeneratori
        '
        Me.PanelGeneratori.AutoSize = True
        Me.PanelGeneratori.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelGeneratori.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelGeneratori.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGeneratori.Location = New System.Drawing.Point(0, 0)
        Me.PanelGeneratori.Name = "PanelGeneratori"
        Me.PanelGeneratori.Padding = New System.Windows.Forms.Padding(0, 35, 0, 0)
        Me.PanelGeneratori.Size = New System.Drawing.Size(1438, 70)
        Me.PanelGeneratori.TabIndex = 41
        Me.PanelGeneratori.WrapContents = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gainsboro
        Me.TableLayoutPanel1.ColumnCount = 15
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 136.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC8, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC8, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC7, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC7, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC6, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC6, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC5, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC4, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelTabPDC1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTabPDC1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 35)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1316, 35)
        Me.TableLayoutPanel1.TabIndex = 39
        '
        'panelTabPDC8
        '
        Me.panelTabPDC8.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC8.Location = New System.Drawing.Point(840, 30)
        Me.panelTabPDC8.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC8.Name = "panelTabPDC8"
        Me.panelTabPDC8.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC8.TabIndex = 16
        Me.panelTabPDC8.Visible = False
        '
        'btnTabPDC8
        '
        Me.btnTabPDC8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC8.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC8.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC8.FocusCuesEnabled = False
        Me.btnTabPDC8.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC8.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC8.Location = New System.Drawing.Point(840, 0)
        Me.btnTabPDC8.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC8.Name = "btnTabPDC8"
        Me.btnTabPDC8.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC8.TabIndex = 15
        Me.btnTabPDC8.Text = "PDC1"
        Me.btnTabPDC8.Visible = False
        '
        'panelTabPDC7
        '
        Me.panelTabPDC7.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC7.Location = New System.Drawing.Point(720, 30)
        Me.panelTabPDC7.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC7.Name = "panelTabPDC7"
        Me.panelTabPDC7.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC7.TabIndex = 14
        Me.panelTabPDC7.Visible = False
        '
        'btnTabPDC7
        '
        Me.btnTabPDC7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC7.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC7.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC7.FocusCuesEnabled = False
        Me.btnTabPDC7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC7.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC7.Location = New System.Drawing.Point(720, 0)
        Me.btnTabPDC7.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC7.Name = "btnTabPDC7"
        Me.btnTabPDC7.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC7.TabIndex = 13
        Me.btnTabPDC7.Text = "PDC1"
        Me.btnTabPDC7.Visible = False
        '
        'panelTabPDC6
        '
        Me.panelTabPDC6.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC6.Location = New System.Drawing.Point(600, 30)
        Me.panelTabPDC6.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC6.Name = "panelTabPDC6"
        Me.panelTabPDC6.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC6.TabIndex = 12
        Me.panelTabPDC6.Visible = False
        '
        'btnTabPDC6
        '
        Me.btnTabPDC6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC6.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC6.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC6.FocusCuesEnabled = False
        Me.btnTabPDC6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC6.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC6.Location = New System.Drawing.Point(600, 0)
        Me.btnTabPDC6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC6.Name = "btnTabPDC6"
        Me.btnTabPDC6.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC6.TabIndex = 11
        Me.btnTabPDC6.Text = "PDC1"
        Me.btnTabPDC6.Visible = False
        '
        'panelTabPDC5
        '
        Me.panelTabPDC5.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC5.Location = New System.Drawing.Point(480, 30)
        Me.panelTabPDC5.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC5.Name = "panelTabPDC5"
        Me.panelTabPDC5.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC5.TabIndex = 10
        Me.panelTabPDC5.Visible = False
        '
        'panelTabPDC4
        '
        Me.panelTabPDC4.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC4.Location = New System.Drawing.Point(360, 30)
        Me.panelTabPDC4.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC4.Name = "panelTabPDC4"
        Me.panelTabPDC4.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC4.TabIndex = 9
        Me.panelTabPDC4.Visible = False
        '
        'panelTabPDC3
        '
        Me.panelTabPDC3.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC3.Location = New System.Drawing.Point(240, 30)
        Me.panelTabPDC3.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC3.Name = "panelTabPDC3"
        Me.panelTabPDC3.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC3.TabIndex = 8
        Me.panelTabPDC3.Visible = False
        '
        'panelTabPDC2
        '
        Me.panelTabPDC2.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC2.Location = New System.Drawing.Point(120, 30)
        Me.panelTabPDC2.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC2.Name = "panelTabPDC2"
        Me.panelTabPDC2.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC2.TabIndex = 7
        Me.panelTabPDC2.Visible = False
        '
        'panelTabPDC1
        '
        Me.panelTabPDC1.BackColor = System.Drawing.Color.LightGreen
        Me.panelTabPDC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTabPDC1.Location = New System.Drawing.Point(0, 30)
        Me.panelTabPDC1.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTabPDC1.Name = "panelTabPDC1"
        Me.panelTabPDC1.Size = New System.Drawing.Size(120, 5)
        Me.panelTabPDC1.TabIndex = 6
        '
        'btnTabPDC5
        '
        Me.btnTabPDC5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC5.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC5.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC5.FocusCuesEnabled = False
        Me.btnTabPDC5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC5.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC5.Location = New System.Drawing.Point(480, 0)
        Me.btnTabPDC5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC5.Name = "btnTabPDC5"
        Me.btnTabPDC5.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC5.TabIndex = 4
        Me.btnTabPDC5.Text = "PDC1"
        Me.btnTabPDC5.Visible = False
        '
        'btnTabPDC4
        '
        Me.btnTabPDC4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC4.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC4.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC4.FocusCuesEnabled = False
        Me.btnTabPDC4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC4.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC4.Location = New System.Drawing.Point(360, 0)
        Me.btnTabPDC4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC4.Name = "btnTabPDC4"
        Me.btnTabPDC4.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC4.TabIndex = 3
        Me.btnTabPDC4.Text = "PDC4"
        Me.btnTabPDC4.Visible = False
        '
        'btnTabPDC3
        '
        Me.btnTabPDC3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC3.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC3.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC3.FocusCuesEnabled = False
        Me.btnTabPDC3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC3.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC3.Location = New System.Drawing.Point(240, 0)
        Me.btnTabPDC3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC3.Name = "btnTabPDC3"
        Me.btnTabPDC3.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC3.TabIndex = 2
        Me.btnTabPDC3.Text = "PDC3"
        Me.btnTabPDC3.Visible = False
        '
        'btnTabPDC2
        '
        Me.btnTabPDC2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC2.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC2.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC2.FocusCuesEnabled = False
        Me.btnTabPDC2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC2.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC2.Location = New System.Drawing.Point(120, 0)
        Me.btnTabPDC2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC2.Name = "btnTabPDC2"
        Me.btnTabPDC2.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC2.TabIndex = 1
        Me.btnTabPDC2.Text = "PDC2"
        Me.btnTabPDC2.Visible = False
        '
        'btnTabPDC1
        '
        Me.btnTabPDC1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnTabPDC1.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnTabPDC1.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTabPDC1.FocusCuesEnabled = False
        Me.btnTabPDC1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.btnTabPDC1.HotTrackingStyle = CType(2, DevComponents.DotNetBar.eHotTrackingStyle)
        Me.btnTabPDC1.Location = New System.Drawing.Point(0, 0)
        Me.btnTabPDC1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTabPDC1.Name = "btnTabPDC1"
        Me.btnTabPDC1.Size = New System.Drawing.Size(120, 30)
        Me.btnTabPDC1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnTabPDC1.TabIndex = 0
        Me.btnTabPDC1.Tag = "True"
        Me.btnTabPDC1.Text = "PDC1"
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX4.FocusCuesEnabled = False
        Me.ButtonX4.Location = New System.Drawing.Point(1343, 323)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(29, 23)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.Symbol = "59498"
        Me.ButtonX4.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX4.TabIndex = 39
        Me.ButtonX4.Tooltip = "Rigenera la tabella"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(712, 328)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 19)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Occupazione"
        '
        'CtrProgrammazioneP
        '
        Me.CtrProgrammazioneP.Location = New System.Drawing.Point(712, 350)
        Me.CtrProgrammazioneP.Name = "CtrProgrammazioneP"
        Me.CtrProgrammazioneP.NoSetBack = False
        Me.CtrProgrammazioneP.Size = New System.Drawing.Size(689, 178)
        Me.CtrProgrammazioneP.TabIndex = 37
        Me.CtrProgrammazioneP.Uso = Nothing
        Me.CtrProgrammazioneP.UsoInOre = 0!
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX3.FocusCuesEnabled = False
        Me.ButtonX3.Location = New System.Drawing.Point(658, 106)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(29, 23)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.Symbol = "59498"
        Me.ButtonX3.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX3.TabIndex = 36
        Me.ButtonX3.Tooltip = "Rigenera la tabella"
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX2.FocusCuesEnabled = False
        Me.ButtonX2.Location = New System.Drawing.Point(658, 326)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(29, 23)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.Symbol = "59498"
        Me.ButtonX2.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX2.TabIndex = 35
        Me.ButtonX2.Tooltip = "Rigenera la tabella"
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ButtonX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Location = New System.Drawing.Point(1343, 103)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(29, 23)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = "59498"
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.ButtonX1.TabIndex = 34
        Me.ButtonX1.Tooltip = "Rigenera la tabella"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(25, 328)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 19)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Ventilazione"
        '
        'CtrProgrammazioneV
        '
        Me.CtrProgrammazioneV.Location = New System.Drawing.Point(25, 350)
        Me.CtrProgrammazioneV.Name = "CtrProgrammazioneV"
        Me.CtrProgrammazioneV.NoSetBack = False
        Me.CtrProgrammazioneV.Size = New System.Drawing.Size(668, 178)
        Me.CtrProgrammazioneV.TabIndex = 32
        Me.CtrProgrammazioneV.Uso = Nothing
        Me.CtrProgrammazioneV.UsoInOre = 0!
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(712, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 19)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Raffrescamento"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(25, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 19)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Riscaldamento"
        '
        'CtrProgrammazioneC
        '
        Me.CtrProgrammazioneC.Location = New System.Drawing.Point(712, 129)
        Me.CtrProgrammazioneC.Name = "CtrProgrammazioneC"
        Me.CtrProgrammazioneC.NoSetBack = False
        Me.CtrProgrammazioneC.Size = New System.Drawing.Size(689, 178)
        Me.CtrProgrammazioneC.TabIndex = 0
        Me.CtrProgrammazioneC.Uso = Nothing
        Me.CtrProgrammazioneC.UsoInOre = 0!
        '
        'CtrProgrammazioneH
        '
        Me.CtrProgrammazioneH.Location = New System.Drawing.Point(25, 129)
        Me.CtrProgrammazioneH.Name = "CtrProgrammazioneH"
        Me.CtrProgrammazioneH.NoSetBack = False
        Me.CtrProgrammazioneH.Size = New System.Drawing.Size(668, 178)
        Me.CtrProgrammazioneH.TabIndex = 0
        Me.CtrProgrammazioneH.Uso = Nothing
        Me.CtrProgrammazioneH.UsoInOre = 0!
        '
        'PanelLocali
        '
        Me.PanelLocali.Controls.Add(Me.foglio)
        Me.PanelLocali.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLocali.Location = New System.Drawing.Point(0, 130)
        Me.PanelLocali.Name = "PanelLocali"
        Me.PanelLocali.Size = New System.Drawing.Size(1438, 111)
        Me.PanelLocali.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SymbolBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 100)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1438, 30)
        Me.Panel1.TabIndex = 26
        '
        'SymbolBox1
        '
        '
        '
        '
        Me.SymbolBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SymbolBox1.Location = New System.Drawing.Point(33, 3)
        Me.SymbolBox1.Name = "SymbolBox1"
        Me.SymbolBox1.Size = New System.Drawing.Size(29, 23)
        Me.SymbolBox1.Symbol = "59535"
        Me.SymbolBox1.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SymbolBox1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SymbolBox1.TabIndex = 33
        Me.SymbolBox1.Text = "SymbolBox1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(68, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(385, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "In caso di recuperatori va inserita la portata d’aria equivalente"
        '
        'ctrLocali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelProgrammazione)
        Me.Controls.Add(Me.PanelLocali)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrLocali"
        Me.Size = New System.Drawing.Size(1438, 861)
        CType(Me.foglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.PanelProgrammazione.ResumeLayout(False)
        Me.PanelProgrammazione.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelGeneratori.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelLocali.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelProgrammazione As System.Windows.Forms.Panel
    Friend WithEvents CtrProgrammazioneH As PDC.ctrProgrammazione
    Friend WithEvents CtrProgrammazioneC As PDC.ctrProgrammazione
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CtrProgrammazioneV As PDC.ctrProgrammazione
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CtrProgrammazioneP As PDC.ctrProgrammazione
    Friend WithEvents lblNomeLocale As System.Windows.Forms.Label
    Friend WithEvents PanelLocali As System.Windows.Forms.Panel
    Friend WithEvents PanelGeneratori As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelTabPDC6 As System.Windows.Forms.Panel
    Friend WithEvents btnTabPDC6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents panelTabPDC5 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC4 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC3 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC2 As System.Windows.Forms.Panel
    Friend WithEvents panelTabPDC1 As System.Windows.Forms.Panel
    Friend WithEvents btnTabPDC5 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnTabPDC1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents panelTabPDC7 As System.Windows.Forms.Panel
    Friend WithEvents btnTabPDC7 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents panelTabPDC8 As System.Windows.Forms.Panel
    Friend WithEvents btnTabPDC8 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnRegistraPerTutti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox

End Class
