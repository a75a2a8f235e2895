<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrViewRadiatori
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelFind = New System.Windows.Forms.Panel()
        Me.Line2 = New DevComponents.DotNetBar.Controls.Line()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.PanelEffettoFiltri = New System.Windows.Forms.Panel()
        Me.btnShowFilters = New DevComponents.DotNetBar.ButtonX()
        Me.lblFiltro = New System.Windows.Forms.Label()
        Me.txtCercaGenerale = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PanelFilter = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.chkMateriali = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtnMax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtnMin = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkPreferito = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkn = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtQmax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtQmin = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.chkQ = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkComponibili = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkTermoarredi = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkMarca = New System.Windows.Forms.CheckedListBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader10 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader11 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader4 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader5 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader6 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader7 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader8 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader9 = New DevComponents.AdvTree.ColumnHeader()
        Me.btnDuplica = New DevComponents.DotNetBar.ButtonX()
        Me.btnPreferito = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnSeleziona = New DevComponents.DotNetBar.ButtonX()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.PanelArchivio = New System.Windows.Forms.Panel()
        Me.PanelArchivio_Cuscino = New System.Windows.Forms.Panel()
        Me.PanelFind.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelEffettoFiltri.SuspendLayout()
        Me.PanelFilter.SuspendLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvTree1.SuspendLayout()
        Me.PanelArchivio.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFind
        '
        Me.PanelFind.Controls.Add(Me.Line2)
        Me.PanelFind.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelFind.Location = New System.Drawing.Point(0, 0)
        Me.PanelFind.Name = "PanelFind"
        Me.PanelFind.Size = New System.Drawing.Size(1006, 48)
        Me.PanelFind.TabIndex = 1
        '
        'Line2
        '
        Me.Line2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line2.ForeColor = System.Drawing.Color.Silver
        Me.Line2.Location = New System.Drawing.Point(0, 45)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1006, 3)
        Me.Line2.TabIndex = 11
        Me.Line2.Text = "Line2"
        Me.Line2.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.53241!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 39.46759!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelEffettoFiltri, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCercaGenerale, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1006, 48)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.btnChiudi)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(517, 42)
        Me.Panel1.TabIndex = 11
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.FocusCuesEnabled = False
        Me.btnChiudi.Location = New System.Drawing.Point(0, 0)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(41, 35)
        Me.btnChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnChiudi.Symbol = ChrW(&HF060)
        Me.btnChiudi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnChiudi.SymbolSize = 20.0!
        Me.btnChiudi.TabIndex = 3
        Me.btnChiudi.Tooltip = "Chiude questa finestra di ricerca"
        '
        'PanelEffettoFiltri
        '
        Me.PanelEffettoFiltri.Controls.Add(Me.btnShowFilters)
        Me.PanelEffettoFiltri.Controls.Add(Me.lblFiltro)
        Me.PanelEffettoFiltri.Location = New System.Drawing.Point(867, 3)
        Me.PanelEffettoFiltri.Name = "PanelEffettoFiltri"
        Me.PanelEffettoFiltri.Size = New System.Drawing.Size(136, 42)
        Me.PanelEffettoFiltri.TabIndex = 1
        '
        'btnShowFilters
        '
        Me.btnShowFilters.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnShowFilters.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnShowFilters.AutoCheckOnClick = True
        Me.btnShowFilters.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnShowFilters.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnShowFilters.FocusCuesEnabled = False
        Me.btnShowFilters.Location = New System.Drawing.Point(99, 6)
        Me.btnShowFilters.Name = "btnShowFilters"
        Me.btnShowFilters.Size = New System.Drawing.Size(31, 29)
        Me.btnShowFilters.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnShowFilters.Symbol = ChrW(&HF0B0)
        Me.btnShowFilters.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnShowFilters.SymbolSize = 20.0!
        Me.btnShowFilters.TabIndex = 0
        Me.btnShowFilters.Tooltip = "Mostra, nasconde i filtri"
        '
        'lblFiltro
        '
        Me.lblFiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(3, 22)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(60, 13)
        Me.lblFiltro.TabIndex = 0
        Me.lblFiltro.Text = "0 elementi"
        '
        'txtCercaGenerale
        '
        Me.txtCercaGenerale.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtCercaGenerale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCercaGenerale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCercaGenerale.AutoSelectAll = True
        '
        '
        '
        Me.txtCercaGenerale.Border.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.txtCercaGenerale.Border.Class = "TextBoxBorder"
        Me.txtCercaGenerale.Border.CornerDiameter = 2
        Me.txtCercaGenerale.Border.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.txtCercaGenerale.Border.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.EllipsisWord
        Me.txtCercaGenerale.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.txtCercaGenerale.Location = New System.Drawing.Point(530, 8)
        Me.txtCercaGenerale.Name = "txtCercaGenerale"
        Me.txtCercaGenerale.PreventEnterBeep = True
        Me.txtCercaGenerale.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCercaGenerale.Size = New System.Drawing.Size(331, 31)
        Me.txtCercaGenerale.TabIndex = 0
        '
        '
        '
        Me.txtCercaGenerale.WatermarkEnabled = False
        Me.txtCercaGenerale.WatermarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.txtCercaGenerale.WatermarkText = "digita e premi Invio..."
        Me.txtCercaGenerale.WordWrap = False
        '
        'PanelFilter
        '
        Me.PanelFilter.AutoScroll = True
        Me.PanelFilter.Controls.Add(Me.Label3)
        Me.PanelFilter.Controls.Add(Me.Label2)
        Me.PanelFilter.Controls.Add(Me.Line1)
        Me.PanelFilter.Controls.Add(Me.chkMateriali)
        Me.PanelFilter.Controls.Add(Me.Label4)
        Me.PanelFilter.Controls.Add(Me.txtnMax)
        Me.PanelFilter.Controls.Add(Me.txtnMin)
        Me.PanelFilter.Controls.Add(Me.chkPreferito)
        Me.PanelFilter.Controls.Add(Me.chkn)
        Me.PanelFilter.Controls.Add(Me.Label1)
        Me.PanelFilter.Controls.Add(Me.txtQmax)
        Me.PanelFilter.Controls.Add(Me.txtQmin)
        Me.PanelFilter.Controls.Add(Me.chkQ)
        Me.PanelFilter.Controls.Add(Me.chkComponibili)
        Me.PanelFilter.Controls.Add(Me.chkTermoarredi)
        Me.PanelFilter.Controls.Add(Me.chkMarca)
        Me.PanelFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.PanelFilter.Location = New System.Drawing.Point(0, 13)
        Me.PanelFilter.Name = "PanelFilter"
        Me.PanelFilter.Size = New System.Drawing.Size(195, 513)
        Me.PanelFilter.TabIndex = 2
        Me.PanelFilter.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(8, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "materiale"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "marca"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(175, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(3, 535)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'chkMateriali
        '
        Me.chkMateriali.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMateriali.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMateriali.CheckOnClick = True
        Me.chkMateriali.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkMateriali.FormattingEnabled = True
        Me.chkMateriali.Location = New System.Drawing.Point(11, 237)
        Me.chkMateriali.Name = "chkMateriali"
        Me.chkMateriali.Size = New System.Drawing.Size(152, 68)
        Me.chkMateriali.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(24, 464)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "min/max"
        '
        'txtnMax
        '
        '
        '
        '
        Me.txtnMax.Border.Class = "TextBoxBorder"
        Me.txtnMax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtnMax.Enabled = False
        Me.txtnMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.txtnMax.Location = New System.Drawing.Point(83, 480)
        Me.txtnMax.Name = "txtnMax"
        Me.txtnMax.PreventEnterBeep = True
        Me.txtnMax.Size = New System.Drawing.Size(50, 22)
        Me.txtnMax.TabIndex = 9
        Me.txtnMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtnMin
        '
        '
        '
        '
        Me.txtnMin.Border.Class = "TextBoxBorder"
        Me.txtnMin.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtnMin.Enabled = False
        Me.txtnMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.txtnMin.Location = New System.Drawing.Point(27, 480)
        Me.txtnMin.Name = "txtnMin"
        Me.txtnMin.PreventEnterBeep = True
        Me.txtnMin.Size = New System.Drawing.Size(50, 22)
        Me.txtnMin.TabIndex = 8
        Me.txtnMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPreferito
        '
        '
        '
        '
        Me.chkPreferito.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkPreferito.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkPreferito.Location = New System.Drawing.Point(11, 518)
        Me.chkPreferito.Name = "chkPreferito"
        Me.chkPreferito.Size = New System.Drawing.Size(117, 17)
        Me.chkPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkPreferito.TabIndex = 7
        Me.chkPreferito.Text = "Preferiti"
        Me.chkPreferito.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        '
        'chkn
        '
        '
        '
        '
        Me.chkn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkn.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkn.Location = New System.Drawing.Point(11, 442)
        Me.chkn.Name = "chkn"
        Me.chkn.Size = New System.Drawing.Size(117, 17)
        Me.chkn.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkn.TabIndex = 7
        Me.chkn.Text = "Esponente"
        Me.chkn.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(24, 396)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "min/max"
        '
        'txtQmax
        '
        '
        '
        '
        Me.txtQmax.Border.Class = "TextBoxBorder"
        Me.txtQmax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtQmax.Enabled = False
        Me.txtQmax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.txtQmax.Location = New System.Drawing.Point(83, 412)
        Me.txtQmax.Name = "txtQmax"
        Me.txtQmax.PreventEnterBeep = True
        Me.txtQmax.Size = New System.Drawing.Size(50, 22)
        Me.txtQmax.TabIndex = 6
        Me.txtQmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQmin
        '
        '
        '
        '
        Me.txtQmin.Border.Class = "TextBoxBorder"
        Me.txtQmin.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtQmin.Enabled = False
        Me.txtQmin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.txtQmin.Location = New System.Drawing.Point(27, 412)
        Me.txtQmin.Name = "txtQmin"
        Me.txtQmin.PreventEnterBeep = True
        Me.txtQmin.Size = New System.Drawing.Size(50, 22)
        Me.txtQmin.TabIndex = 5
        Me.txtQmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkQ
        '
        '
        '
        '
        Me.chkQ.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkQ.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkQ.Location = New System.Drawing.Point(11, 373)
        Me.chkQ.Name = "chkQ"
        Me.chkQ.Size = New System.Drawing.Size(117, 17)
        Me.chkQ.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkQ.TabIndex = 4
        Me.chkQ.Text = "Potenza"
        Me.chkQ.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        '
        'chkComponibili
        '
        '
        '
        '
        Me.chkComponibili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkComponibili.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkComponibili.Checked = True
        Me.chkComponibili.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkComponibili.CheckValue = "Y"
        Me.chkComponibili.Location = New System.Drawing.Point(11, 345)
        Me.chkComponibili.Name = "chkComponibili"
        Me.chkComponibili.Size = New System.Drawing.Size(117, 17)
        Me.chkComponibili.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkComponibili.TabIndex = 3
        Me.chkComponibili.Text = "Componibili"
        Me.chkComponibili.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        '
        'chkTermoarredi
        '
        '
        '
        '
        Me.chkTermoarredi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkTermoarredi.BackgroundStyle.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkTermoarredi.Checked = True
        Me.chkTermoarredi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTermoarredi.CheckValue = "Y"
        Me.chkTermoarredi.Location = New System.Drawing.Point(11, 317)
        Me.chkTermoarredi.Name = "chkTermoarredi"
        Me.chkTermoarredi.Size = New System.Drawing.Size(118, 17)
        Me.chkTermoarredi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chkTermoarredi.TabIndex = 2
        Me.chkTermoarredi.Text = "Termoarredi"
        Me.chkTermoarredi.TextColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        '
        'chkMarca
        '
        Me.chkMarca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarca.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMarca.CheckOnClick = True
        Me.chkMarca.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.chkMarca.FormattingEnabled = True
        Me.chkMarca.Location = New System.Drawing.Point(11, 29)
        Me.chkMarca.Name = "chkMarca"
        Me.chkMarca.Size = New System.Drawing.Size(152, 187)
        Me.chkMarca.TabIndex = 0
        '
        'BackgroundWorker1
        '
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.AllowDrop = True
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader10)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader11)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader4)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader5)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader6)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader7)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader8)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader9)
        Me.AdvTree1.Controls.Add(Me.btnDuplica)
        Me.AdvTree1.Controls.Add(Me.btnPreferito)
        Me.AdvTree1.Controls.Add(Me.btnElimina)
        Me.AdvTree1.Controls.Add(Me.btnSeleziona)
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.AdvTree1.HotTracking = True
        Me.AdvTree1.Location = New System.Drawing.Point(195, 13)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.NodeMarker
        Me.AdvTree1.Size = New System.Drawing.Size(811, 513)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Name = "ColumnHeader10"
        Me.ColumnHeader10.Tooltip = "Preferito"
        Me.ColumnHeader10.Width.Absolute = 40
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Name = "ColumnHeader11"
        Me.ColumnHeader11.Tooltip = "C=colonna, T=Termoarredo"
        Me.ColumnHeader11.Width.Absolute = 20
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.Text = "MARCA"
        Me.ColumnHeader1.Width.Absolute = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = "MODELLO"
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = "TIPO"
        Me.ColumnHeader3.Width.Absolute = 150
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.ImageAlignment = DevComponents.AdvTree.eColumnImageAlignment.Left
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.Text = "Q [W]"
        Me.ColumnHeader4.Tooltip = "Potenza emessa in condizioni standard"
        Me.ColumnHeader4.Width.Absolute = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.ImageAlignment = DevComponents.AdvTree.eColumnImageAlignment.Left
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.Text = "n"
        Me.ColumnHeader5.Tooltip = "Esponente del radiatore"
        Me.ColumnHeader5.Width.Absolute = 70
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.Text = "MATERIALE"
        Me.ColumnHeader6.Tooltip = "Materiale costruttivo"
        Me.ColumnHeader6.Width.Absolute = 150
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.Text = "H [mm]"
        Me.ColumnHeader7.Tooltip = "Altezza"
        Me.ColumnHeader7.Width.Absolute = 80
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Name = "ColumnHeader8"
        Me.ColumnHeader8.Text = "L [mm]"
        Me.ColumnHeader8.Tooltip = "Larghezza"
        Me.ColumnHeader8.Width.Absolute = 80
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.Text = "P [mm]"
        Me.ColumnHeader9.Tooltip = "Profondità"
        Me.ColumnHeader9.Width.Absolute = 80
        '
        'btnDuplica
        '
        Me.btnDuplica.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDuplica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuplica.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnDuplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDuplica.FocusCuesEnabled = False
        Me.btnDuplica.Location = New System.Drawing.Point(377, 315)
        Me.btnDuplica.Name = "btnDuplica"
        Me.btnDuplica.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnDuplica.Size = New System.Drawing.Size(88, 33)
        Me.btnDuplica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnDuplica.Symbol = "57677"
        Me.btnDuplica.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnDuplica.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDuplica.SymbolSize = 12.0!
        Me.btnDuplica.TabIndex = 16
        Me.btnDuplica.Tooltip = "Duplica l'elemento"
        Me.btnDuplica.Visible = False
        '
        'btnPreferito
        '
        Me.btnPreferito.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPreferito.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreferito.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnPreferito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPreferito.FocusCuesEnabled = False
        Me.btnPreferito.Location = New System.Drawing.Point(259, 248)
        Me.btnPreferito.Name = "btnPreferito"
        Me.btnPreferito.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnPreferito.Size = New System.Drawing.Size(88, 33)
        Me.btnPreferito.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnPreferito.Symbol = ChrW(&HF004)
        Me.btnPreferito.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnPreferito.SymbolSize = 12.0!
        Me.btnPreferito.TabIndex = 14
        Me.btnPreferito.Tooltip = "Aggiungi/ rimuovi l'elemento all'elenco dei preferiti"
        Me.btnPreferito.Visible = False
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.FocusCuesEnabled = False
        Me.btnElimina.Location = New System.Drawing.Point(377, 240)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnElimina.Size = New System.Drawing.Size(88, 33)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnElimina.Symbol = ChrW(&HF014)
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnElimina.SymbolSize = 12.0!
        Me.btnElimina.TabIndex = 13
        Me.btnElimina.Tooltip = "Elimina questo elemento"
        Me.btnElimina.Visible = False
        '
        'btnSeleziona
        '
        Me.btnSeleziona.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSeleziona.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btnSeleziona.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSeleziona.FocusCuesEnabled = False
        Me.btnSeleziona.Location = New System.Drawing.Point(102, 300)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(5)
        Me.btnSeleziona.Size = New System.Drawing.Size(88, 33)
        Me.btnSeleziona.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btnSeleziona.Symbol = ChrW(&HF00C)
        Me.btnSeleziona.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnSeleziona.SymbolSize = 16.0!
        Me.btnSeleziona.TabIndex = 11
        Me.btnSeleziona.Tooltip = "Seleziona questo radiatore"
        Me.btnSeleziona.Visible = False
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
        'PanelArchivio
        '
        Me.PanelArchivio.Controls.Add(Me.AdvTree1)
        Me.PanelArchivio.Controls.Add(Me.PanelFilter)
        Me.PanelArchivio.Controls.Add(Me.PanelArchivio_Cuscino)
        Me.PanelArchivio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelArchivio.Location = New System.Drawing.Point(0, 48)
        Me.PanelArchivio.Name = "PanelArchivio"
        Me.PanelArchivio.Size = New System.Drawing.Size(1006, 526)
        Me.PanelArchivio.TabIndex = 3
        '
        'PanelArchivio_Cuscino
        '
        Me.PanelArchivio_Cuscino.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelArchivio_Cuscino.Location = New System.Drawing.Point(0, 0)
        Me.PanelArchivio_Cuscino.Name = "PanelArchivio_Cuscino"
        Me.PanelArchivio_Cuscino.Size = New System.Drawing.Size(1006, 13)
        Me.PanelArchivio_Cuscino.TabIndex = 3
        '
        'ctrViewRadiatori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelArchivio)
        Me.Controls.Add(Me.PanelFind)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrViewRadiatori"
        Me.Size = New System.Drawing.Size(1006, 574)
        Me.PanelFind.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.PanelEffettoFiltri.ResumeLayout(False)
        Me.PanelEffettoFiltri.PerformLayout()
        Me.PanelFilter.ResumeLayout(False)
        Me.PanelFilter.PerformLayout()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvTree1.ResumeLayout(False)
        Me.PanelArchivio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelFind As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtCercaGenerale As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents PanelFilter As System.Windows.Forms.Panel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader6 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader5 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader4 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnShowFilters As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkMarca As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkComponibili As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkTermoarredi As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtQmax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtQmin As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkQ As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkMateriali As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtnMax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtnMin As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chkn As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelEffettoFiltri As System.Windows.Forms.Panel
    Friend WithEvents lblFiltro As System.Windows.Forms.Label
    Friend WithEvents btnSeleziona As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkPreferito As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Line2 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents PanelArchivio As System.Windows.Forms.Panel
    Friend WithEvents PanelArchivio_Cuscino As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader7 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader8 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader9 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents btnPreferito As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColumnHeader10 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader11 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
