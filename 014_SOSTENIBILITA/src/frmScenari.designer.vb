<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScenari
    Inherits Syncfusion.WinForms.Controls.SfForm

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
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnScenario_SpostaGiu = New DevComponents.DotNetBar.ButtonX()
        Me.btnScenario_SpostaSu = New DevComponents.DotNetBar.ButtonX()
        Me.btnScenario_Edit = New DevComponents.DotNetBar.ButtonX()
        Me.btnEliminaScenario = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina_tuttigliscenari = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.txtTit1 = New DevComponents.DotNetBar.LabelX()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtTit2 = New DevComponents.DotNetBar.LabelX()
        Me.txtTit3 = New DevComponents.DotNetBar.LabelX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.btnPrima = New DevComponents.DotNetBar.ButtonX()
        Me.btndopo = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNoScenari = New System.Windows.Forms.Panel()
        Me.lblNoScenari = New System.Windows.Forms.Label()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelNoScenari.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.AdvTree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 28)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(251, 542)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.AdvTree1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPrima)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btndopo)
        Me.SplitContainer1.Size = New System.Drawing.Size(965, 570)
        Me.SplitContainer1.SplitterDistance = 251
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnScenario_SpostaGiu)
        Me.Panel1.Controls.Add(Me.btnScenario_SpostaSu)
        Me.Panel1.Controls.Add(Me.btnScenario_Edit)
        Me.Panel1.Controls.Add(Me.btnEliminaScenario)
        Me.Panel1.Controls.Add(Me.btnElimina_tuttigliscenari)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(251, 28)
        Me.Panel1.TabIndex = 19
        '
        'btnScenario_SpostaGiu
        '
        Me.btnScenario_SpostaGiu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnScenario_SpostaGiu.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnScenario_SpostaGiu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScenario_SpostaGiu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnScenario_SpostaGiu.FocusCuesEnabled = False
        Me.btnScenario_SpostaGiu.Location = New System.Drawing.Point(125, 0)
        Me.btnScenario_SpostaGiu.Name = "btnScenario_SpostaGiu"
        Me.btnScenario_SpostaGiu.Size = New System.Drawing.Size(30, 28)
        Me.btnScenario_SpostaGiu.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnScenario_SpostaGiu.Symbol = "58131"
        Me.btnScenario_SpostaGiu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnScenario_SpostaGiu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScenario_SpostaGiu.TabIndex = 4
        '
        'btnScenario_SpostaSu
        '
        Me.btnScenario_SpostaSu.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnScenario_SpostaSu.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnScenario_SpostaSu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScenario_SpostaSu.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnScenario_SpostaSu.FocusCuesEnabled = False
        Me.btnScenario_SpostaSu.Location = New System.Drawing.Point(95, 0)
        Me.btnScenario_SpostaSu.Name = "btnScenario_SpostaSu"
        Me.btnScenario_SpostaSu.Size = New System.Drawing.Size(30, 28)
        Me.btnScenario_SpostaSu.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnScenario_SpostaSu.Symbol = "58134"
        Me.btnScenario_SpostaSu.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnScenario_SpostaSu.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScenario_SpostaSu.TabIndex = 3
        '
        'btnScenario_Edit
        '
        Me.btnScenario_Edit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnScenario_Edit.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnScenario_Edit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnScenario_Edit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnScenario_Edit.FocusCuesEnabled = False
        Me.btnScenario_Edit.Location = New System.Drawing.Point(65, 0)
        Me.btnScenario_Edit.Name = "btnScenario_Edit"
        Me.btnScenario_Edit.Size = New System.Drawing.Size(30, 28)
        Me.btnScenario_Edit.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnScenario_Edit.Symbol = "57940"
        Me.btnScenario_Edit.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnScenario_Edit.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnScenario_Edit.TabIndex = 2
        '
        'btnEliminaScenario
        '
        Me.btnEliminaScenario.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEliminaScenario.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnEliminaScenario.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminaScenario.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEliminaScenario.FocusCuesEnabled = False
        Me.btnEliminaScenario.Location = New System.Drawing.Point(35, 0)
        Me.btnEliminaScenario.Name = "btnEliminaScenario"
        Me.btnEliminaScenario.Size = New System.Drawing.Size(30, 28)
        Me.btnEliminaScenario.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnEliminaScenario.Symbol = "57676"
        Me.btnEliminaScenario.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnEliminaScenario.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnEliminaScenario.TabIndex = 0
        '
        'btnElimina_tuttigliscenari
        '
        Me.btnElimina_tuttigliscenari.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina_tuttigliscenari.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnElimina_tuttigliscenari.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina_tuttigliscenari.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnElimina_tuttigliscenari.FocusCuesEnabled = False
        Me.btnElimina_tuttigliscenari.Location = New System.Drawing.Point(5, 0)
        Me.btnElimina_tuttigliscenari.Name = "btnElimina_tuttigliscenari"
        Me.btnElimina_tuttigliscenari.Size = New System.Drawing.Size(30, 28)
        Me.btnElimina_tuttigliscenari.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnElimina_tuttigliscenari.Symbol = "57933"
        Me.btnElimina_tuttigliscenari.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnElimina_tuttigliscenari.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina_tuttigliscenari.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitolo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTit1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox3, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTit2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTit3, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Line1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(34, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(625, 789)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'lblTitolo
        '
        '
        '
        '
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(3, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(619, 22)
        Me.lblTitolo.TabIndex = 1
        Me.lblTitolo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'txtTit1
        '
        '
        '
        '
        Me.txtTit1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTit1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtTit1.Location = New System.Drawing.Point(3, 39)
        Me.txtTit1.Name = "txtTit1"
        Me.txtTit1.Size = New System.Drawing.Size(619, 22)
        Me.txtTit1.TabIndex = 0
        Me.txtTit1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.txtTit1.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox3.Location = New System.Drawing.Point(66, 567)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(493, 199)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox2.Location = New System.Drawing.Point(66, 317)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(493, 199)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.Location = New System.Drawing.Point(66, 67)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(493, 199)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'txtTit2
        '
        '
        '
        '
        Me.txtTit2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTit2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtTit2.Location = New System.Drawing.Point(3, 289)
        Me.txtTit2.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.txtTit2.Name = "txtTit2"
        Me.txtTit2.Size = New System.Drawing.Size(619, 22)
        Me.txtTit2.TabIndex = 0
        Me.txtTit2.TextAlignment = System.Drawing.StringAlignment.Center
        Me.txtTit2.Visible = False
        '
        'txtTit3
        '
        '
        '
        '
        Me.txtTit3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTit3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTit3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtTit3.Location = New System.Drawing.Point(3, 539)
        Me.txtTit3.Margin = New System.Windows.Forms.Padding(3, 20, 3, 3)
        Me.txtTit3.Name = "txtTit3"
        Me.txtTit3.Size = New System.Drawing.Size(619, 22)
        Me.txtTit3.TabIndex = 0
        Me.txtTit3.TextAlignment = System.Drawing.StringAlignment.Center
        Me.txtTit3.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(3, 31)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(619, 2)
        Me.Line1.TabIndex = 2
        Me.Line1.Text = "Line1"
        '
        'btnPrima
        '
        Me.btnPrima.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPrima.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnPrima.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrima.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrima.FocusCuesEnabled = False
        Me.btnPrima.Location = New System.Drawing.Point(0, 0)
        Me.btnPrima.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btnPrima.Name = "btnPrima"
        Me.btnPrima.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btnPrima.Size = New System.Drawing.Size(34, 789)
        Me.btnPrima.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btnPrima.Symbol = "58132"
        Me.btnPrima.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPrima.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnPrima.SymbolSize = 26.0!
        Me.btnPrima.TabIndex = 9
        '
        'btndopo
        '
        Me.btndopo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btndopo.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btndopo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btndopo.Dock = System.Windows.Forms.DockStyle.Right
        Me.btndopo.FocusCuesEnabled = False
        Me.btndopo.Location = New System.Drawing.Point(659, 0)
        Me.btndopo.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.btndopo.Name = "btndopo"
        Me.btndopo.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.btndopo.Size = New System.Drawing.Size(34, 789)
        Me.btndopo.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btndopo.Symbol = "58133"
        Me.btndopo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btndopo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btndopo.SymbolSize = 26.0!
        Me.btndopo.TabIndex = 10
        '
        'PanelNoScenari
        '
        Me.PanelNoScenari.Controls.Add(Me.lblNoScenari)
        Me.PanelNoScenari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNoScenari.Location = New System.Drawing.Point(2, 2)
        Me.PanelNoScenari.Name = "PanelNoScenari"
        Me.PanelNoScenari.Size = New System.Drawing.Size(965, 570)
        Me.PanelNoScenari.TabIndex = 3
        '
        'lblNoScenari
        '
        Me.lblNoScenari.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoScenari.AutoSize = True
        Me.lblNoScenari.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.lblNoScenari.ForeColor = System.Drawing.Color.Gray
        Me.lblNoScenari.Location = New System.Drawing.Point(304, 264)
        Me.lblNoScenari.Name = "lblNoScenari"
        Me.lblNoScenari.Size = New System.Drawing.Size(357, 42)
        Me.lblNoScenari.TabIndex = 0
        Me.lblNoScenari.Text = "Non ci sono scenari da confrontare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Calcola il progetto, poi salva almeno" & _
    " uno scenario"
        Me.lblNoScenari.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmScenari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 574)
        Me.Controls.Add(Me.PanelNoScenari)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScenari"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Style.TitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Style.TitleBar.CloseButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.CloseButtonHoverBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonHoverForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Style.TitleBar.CloseButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Style.TitleBar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Style.TitleBar.ForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.Height = 30
        Me.Style.TitleBar.MaximizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MaximizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MaximizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonForeColor = System.Drawing.Color.White
        Me.Style.TitleBar.MinimizeButtonPressedBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.Style.TitleBar.MinimizeButtonPressedForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Style.TitleBar.TextHorizontalAlignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Text = "Scenari"
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelNoScenari.ResumeLayout(False)
        Me.PanelNoScenari.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtTit1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnPrima As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btndopo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtTit2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtTit3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnElimina_tuttigliscenari As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnEliminaScenario As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents btnScenario_Edit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnScenario_SpostaGiu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnScenario_SpostaSu As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNoScenari As Panel
    Friend WithEvents lblNoScenari As Label
End Class
