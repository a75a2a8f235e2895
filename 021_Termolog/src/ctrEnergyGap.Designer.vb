<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrEnergyGap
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pctClasseEnergetica = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.lblClasseTeorica = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.lblClasseReale = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblwarn = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelCO2 = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.DataGridViewCO2 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelComb = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.DataGridViewEnergia = New System.Windows.Forms.DataGridView()
        CType(Me.pctClasseEnergetica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridViewCO2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridViewEnergia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctClasseEnergetica
        '
        Me.pctClasseEnergetica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctClasseEnergetica.Location = New System.Drawing.Point(0, 0)
        Me.pctClasseEnergetica.Name = "pctClasseEnergetica"
        Me.pctClasseEnergetica.Size = New System.Drawing.Size(483, 373)
        Me.pctClasseEnergetica.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctClasseEnergetica.TabIndex = 0
        Me.pctClasseEnergetica.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pctClasseEnergetica)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Line1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(972, 549)
        Me.SplitContainer1.SplitterDistance = 486
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblClasseTeorica, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblClasseReale, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 373)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(483, 176)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'LabelX7
        '
        Me.LabelX7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX7, 5)
        Me.LabelX7.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX7.Location = New System.Drawing.Point(3, 149)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(477, 27)
        Me.LabelX7.TabIndex = 12
        Me.LabelX7.Text = "L'indice di prestazione energetica è calcolato con la normativa Naevlarix"
        Me.LabelX7.Visible = False
        Me.LabelX7.WordWrap = True
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.BackColor = System.Drawing.Color.LightGreen
        Me.LabelX6.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX6.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.LabelX6.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderLeftWidth = 1
        Me.LabelX6.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderRightWidth = 1
        Me.LabelX6.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX6.BackgroundStyle.BorderTopWidth = 1
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX6.Location = New System.Drawing.Point(272, 44)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(100, 18)
        Me.LabelX6.TabIndex = 6
        Me.LabelX6.Text = "reale"
        Me.LabelX6.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX3
        '
        Me.LabelX3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX3, 5)
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.LabelX3.Location = New System.Drawing.Point(3, 3)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(477, 35)
        Me.LabelX3.TabIndex = 5
        Me.LabelX3.Text = "Indice di prestazione energetica"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblClasseTeorica
        '
        Me.lblClasseTeorica.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseTeorica.BackgroundStyle.BorderBottomWidth = 1
        Me.lblClasseTeorica.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.lblClasseTeorica.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseTeorica.BackgroundStyle.BorderLeftWidth = 1
        Me.lblClasseTeorica.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseTeorica.BackgroundStyle.BorderRightWidth = 1
        Me.lblClasseTeorica.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseTeorica.BackgroundStyle.BorderTopWidth = 1
        Me.lblClasseTeorica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblClasseTeorica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblClasseTeorica.Font = New System.Drawing.Font("Segoe UI", 40.0!)
        Me.lblClasseTeorica.Location = New System.Drawing.Point(111, 68)
        Me.lblClasseTeorica.Name = "lblClasseTeorica"
        Me.lblClasseTeorica.Size = New System.Drawing.Size(100, 75)
        Me.lblClasseTeorica.TabIndex = 5
        Me.lblClasseTeorica.Text = "A4"
        Me.lblClasseTeorica.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.BackColor = System.Drawing.Color.Khaki
        Me.LabelX5.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX5.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.LabelX5.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderLeftWidth = 1
        Me.LabelX5.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderRightWidth = 1
        Me.LabelX5.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX5.BackgroundStyle.BorderTopWidth = 1
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.LabelX5.Location = New System.Drawing.Point(111, 44)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(100, 18)
        Me.LabelX5.TabIndex = 5
        Me.LabelX5.Text = "teorico"
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblClasseReale
        '
        Me.lblClasseReale.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseReale.BackgroundStyle.BorderBottomWidth = 1
        Me.lblClasseReale.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.lblClasseReale.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseReale.BackgroundStyle.BorderLeftWidth = 1
        Me.lblClasseReale.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseReale.BackgroundStyle.BorderRightWidth = 1
        Me.lblClasseReale.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lblClasseReale.BackgroundStyle.BorderTopWidth = 1
        Me.lblClasseReale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblClasseReale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblClasseReale.Font = New System.Drawing.Font("Segoe UI", 40.0!)
        Me.lblClasseReale.Location = New System.Drawing.Point(272, 68)
        Me.lblClasseReale.Name = "lblClasseReale"
        Me.lblClasseReale.Size = New System.Drawing.Size(100, 75)
        Me.lblClasseReale.TabIndex = 5
        Me.lblClasseReale.Text = "B"
        Me.lblClasseReale.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX4
        '
        Me.LabelX4.AutoSize = True
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 40.0!)
        Me.LabelX4.Location = New System.Drawing.Point(217, 68)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(49, 75)
        Me.LabelX4.TabIndex = 5
        Me.LabelX4.Text = "→"
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(483, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(3, 549)
        Me.Line1.TabIndex = 11
        Me.Line1.Text = "Line1"
        Me.Line1.VerticalLine = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.lblwarn)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 420)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(482, 100)
        Me.Panel3.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = My.Resources.Resources.ko
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel4.Location = New System.Drawing.Point(14, 18)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(55, 50)
        Me.Panel4.TabIndex = 3
        Me.Panel4.Visible = False
        '
        'lblwarn
        '
        Me.lblwarn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblwarn.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblwarn.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.lblwarn.Location = New System.Drawing.Point(84, 6)
        Me.lblwarn.Name = "lblwarn"
        Me.lblwarn.Size = New System.Drawing.Size(395, 62)
        Me.lblwarn.TabIndex = 6
        Me.lblwarn.Text = "Non hai indicato nessun consumo reale. Per calcolare l'energy gap inserisci i con" & _
    "sumi reali dei combustibili"
        Me.lblwarn.Visible = False
        Me.lblwarn.WordWrap = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.PanelCO2)
        Me.Panel2.Controls.Add(Me.LabelX2)
        Me.Panel2.Controls.Add(Me.DataGridViewCO2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 202)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(482, 218)
        Me.Panel2.TabIndex = 1
        '
        'PanelCO2
        '
        Me.PanelCO2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelCO2.Location = New System.Drawing.Point(14, 85)
        Me.PanelCO2.Name = "PanelCO2"
        Me.PanelCO2.Size = New System.Drawing.Size(55, 50)
        Me.PanelCO2.TabIndex = 3
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.LabelX2.Location = New System.Drawing.Point(14, 20)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(491, 33)
        Me.LabelX2.TabIndex = 4
        Me.LabelX2.Text = "Produzione di CO₂"
        '
        'DataGridViewCO2
        '
        Me.DataGridViewCO2.AllowUserToAddRows = False
        Me.DataGridViewCO2.AllowUserToDeleteRows = False
        Me.DataGridViewCO2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewCO2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewCO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewCO2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGridViewCO2.ColumnHeadersHeight = 26
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCO2.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewCO2.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewCO2.Location = New System.Drawing.Point(84, 85)
        Me.DataGridViewCO2.MultiSelect = False
        Me.DataGridViewCO2.Name = "DataGridViewCO2"
        Me.DataGridViewCO2.ReadOnly = True
        Me.DataGridViewCO2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCO2.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.DataGridViewCO2.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewCO2.RowTemplate.Height = 26
        Me.DataGridViewCO2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridViewCO2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewCO2.Size = New System.Drawing.Size(383, 130)
        Me.DataGridViewCO2.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.PanelComb)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Controls.Add(Me.DataGridViewEnergia)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 202)
        Me.Panel1.TabIndex = 0
        '
        'PanelComb
        '
        Me.PanelComb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelComb.Location = New System.Drawing.Point(14, 69)
        Me.PanelComb.Name = "PanelComb"
        Me.PanelComb.Size = New System.Drawing.Size(55, 50)
        Me.PanelComb.TabIndex = 3
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 18.0!)
        Me.LabelX1.Location = New System.Drawing.Point(14, 9)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(491, 33)
        Me.LabelX1.TabIndex = 2
        Me.LabelX1.Text = "Riepilogo dei consumi"
        '
        'DataGridViewEnergia
        '
        Me.DataGridViewEnergia.AllowUserToAddRows = False
        Me.DataGridViewEnergia.AllowUserToDeleteRows = False
        Me.DataGridViewEnergia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewEnergia.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewEnergia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewEnergia.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGridViewEnergia.ColumnHeadersHeight = 26
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewEnergia.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewEnergia.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridViewEnergia.Location = New System.Drawing.Point(84, 69)
        Me.DataGridViewEnergia.MultiSelect = False
        Me.DataGridViewEnergia.Name = "DataGridViewEnergia"
        Me.DataGridViewEnergia.ReadOnly = True
        Me.DataGridViewEnergia.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewEnergia.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.DataGridViewEnergia.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewEnergia.RowTemplate.Height = 26
        Me.DataGridViewEnergia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridViewEnergia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewEnergia.Size = New System.Drawing.Size(383, 130)
        Me.DataGridViewEnergia.TabIndex = 1
        '
        'ctrEnergyGap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrEnergyGap"
        Me.Size = New System.Drawing.Size(972, 549)
        CType(Me.pctClasseEnergetica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridViewCO2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridViewEnergia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pctClasseEnergetica As PictureBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DataGridViewEnergia As DataGridView
    Friend WithEvents LabelX1 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LabelX2 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents DataGridViewCO2 As DataGridView
    Friend WithEvents lblClasseReale As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents lblClasseTeorica As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX3 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents PanelCO2 As Panel
    Friend WithEvents PanelComb As Panel
    Friend WithEvents Line1 As Global.DevComponents.DotNetBar.Controls.Line
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblwarn As Global.DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel4 As Panel
    Friend WithEvents LabelX7 As Global.DevComponents.DotNetBar.LabelX
End Class
