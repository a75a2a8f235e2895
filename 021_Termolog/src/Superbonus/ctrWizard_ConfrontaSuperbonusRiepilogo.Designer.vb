Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusRiepilogo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrWizard_ConfrontaSuperbonusRiepilogo))
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX4 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX5 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX6 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX7 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX8 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX9 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX10 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX11 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxX12 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel2 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel3 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel4 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel5 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel6 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel7 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel8 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel9 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel10 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel11 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel12 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel13 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel14 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel15 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel16 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel17 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel18 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel19 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel20 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel21 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel22 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel23 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel24 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblTotale = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel25 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel26 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel27 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel28 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel29 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel30 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel31 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel32 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel33 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel34 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel35 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.LogicalLabel36 = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.ColumnCount = 7
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Controls.Add(Me.Label16, 1, 15)
        Me.tbl.Controls.Add(Me.Label10, 1, 0)
        Me.tbl.Controls.Add(Me.Label8, 3, 0)
        Me.tbl.Controls.Add(Me.Label9, 4, 0)
        Me.tbl.Controls.Add(Me.Label11, 1, 5)
        Me.tbl.Controls.Add(Me.Label12, 1, 10)
        Me.tbl.Controls.Add(Me.Label14, 2, 0)
        Me.tbl.Controls.Add(Me.Label21, 0, 0)
        Me.tbl.Controls.Add(Me.Label22, 0, 5)
        Me.tbl.Controls.Add(Me.Label23, 0, 10)
        Me.tbl.Controls.Add(Me.Label24, 0, 15)
        Me.tbl.Controls.Add(Me.CheckBoxX1, 1, 1)
        Me.tbl.Controls.Add(Me.CheckBoxX2, 1, 2)
        Me.tbl.Controls.Add(Me.CheckBoxX3, 1, 3)
        Me.tbl.Controls.Add(Me.CheckBoxX4, 1, 6)
        Me.tbl.Controls.Add(Me.CheckBoxX5, 1, 11)
        Me.tbl.Controls.Add(Me.CheckBoxX6, 1, 16)
        Me.tbl.Controls.Add(Me.CheckBoxX7, 1, 7)
        Me.tbl.Controls.Add(Me.CheckBoxX8, 1, 12)
        Me.tbl.Controls.Add(Me.CheckBoxX9, 1, 17)
        Me.tbl.Controls.Add(Me.CheckBoxX10, 1, 8)
        Me.tbl.Controls.Add(Me.CheckBoxX11, 1, 13)
        Me.tbl.Controls.Add(Me.CheckBoxX12, 1, 18)
        Me.tbl.Controls.Add(Me.LogicalLabel1, 2, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel2, 2, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel3, 2, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel4, 2, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel5, 2, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel6, 2, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel7, 2, 11)
        Me.tbl.Controls.Add(Me.LogicalLabel8, 2, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel9, 2, 13)
        Me.tbl.Controls.Add(Me.LogicalLabel10, 2, 16)
        Me.tbl.Controls.Add(Me.LogicalLabel11, 2, 17)
        Me.tbl.Controls.Add(Me.LogicalLabel12, 2, 18)
        Me.tbl.Controls.Add(Me.LogicalLabel13, 3, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel14, 3, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel15, 3, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel16, 3, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel17, 3, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel18, 3, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel19, 3, 11)
        Me.tbl.Controls.Add(Me.LogicalLabel20, 3, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel21, 3, 13)
        Me.tbl.Controls.Add(Me.LogicalLabel22, 3, 16)
        Me.tbl.Controls.Add(Me.LogicalLabel23, 3, 17)
        Me.tbl.Controls.Add(Me.LogicalLabel24, 3, 18)
        Me.tbl.Controls.Add(Me.lblTotale, 6, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel25, 4, 1)
        Me.tbl.Controls.Add(Me.LogicalLabel26, 4, 2)
        Me.tbl.Controls.Add(Me.LogicalLabel27, 4, 3)
        Me.tbl.Controls.Add(Me.LogicalLabel28, 4, 6)
        Me.tbl.Controls.Add(Me.LogicalLabel29, 4, 7)
        Me.tbl.Controls.Add(Me.LogicalLabel30, 4, 8)
        Me.tbl.Controls.Add(Me.LogicalLabel31, 4, 11)
        Me.tbl.Controls.Add(Me.LogicalLabel32, 4, 12)
        Me.tbl.Controls.Add(Me.LogicalLabel33, 4, 13)
        Me.tbl.Controls.Add(Me.LogicalLabel34, 4, 16)
        Me.tbl.Controls.Add(Me.LogicalLabel35, 4, 17)
        Me.tbl.Controls.Add(Me.LogicalLabel36, 4, 18)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 20
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Size = New System.Drawing.Size(603, 481)
        Me.tbl.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(37, 354)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 13)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "Coperture"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(37, 3)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Pareti"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(199, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Costo [€/m2]"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(275, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Totale [€]"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(37, 120)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Soffitto"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(37, 237)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Pavimento"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(143, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Sup [m2]"
        '
        'Label21
        '
        Me.Label21.Image = CType(resources.GetObject("Label21.Image"), System.Drawing.Image)
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(3, 0)
        Me.Label21.Name = "Label21"
        Me.tbl.SetRowSpan(Me.Label21, 2)
        Me.Label21.Size = New System.Drawing.Size(28, 28)
        Me.Label21.TabIndex = 64
        '
        'Label22
        '
        Me.Label22.Image = Global.Termolog.My.Resources.Resources.soffitto1
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(3, 117)
        Me.Label22.Name = "Label22"
        Me.tbl.SetRowSpan(Me.Label22, 2)
        Me.Label22.Size = New System.Drawing.Size(28, 28)
        Me.Label22.TabIndex = 65
        '
        'Label23
        '
        Me.Label23.Image = Global.Termolog.My.Resources.Resources.pavimento1
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(3, 234)
        Me.Label23.Name = "Label23"
        Me.tbl.SetRowSpan(Me.Label23, 2)
        Me.Label23.Size = New System.Drawing.Size(28, 28)
        Me.Label23.TabIndex = 66
        '
        'Label24
        '
        Me.Label24.Image = CType(resources.GetObject("Label24.Image"), System.Drawing.Image)
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(3, 351)
        Me.Label24.Name = "Label24"
        Me.tbl.SetRowSpan(Me.Label24, 2)
        Me.Label24.Size = New System.Drawing.Size(28, 28)
        Me.Label24.TabIndex = 67
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX1.Location = New System.Drawing.Point(37, 28)
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX1.TabIndex = 68
        Me.CheckBoxX1.Text = "Verso esterno"
        '
        'CheckBoxX2
        '
        Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX2.Location = New System.Drawing.Point(37, 57)
        Me.CheckBoxX2.Name = "CheckBoxX2"
        Me.CheckBoxX2.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX2.TabIndex = 69
        Me.CheckBoxX2.Text = "Verso ZNR"
        '
        'CheckBoxX3
        '
        Me.CheckBoxX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX3.Location = New System.Drawing.Point(37, 86)
        Me.CheckBoxX3.Name = "CheckBoxX3"
        Me.CheckBoxX3.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX3.TabIndex = 70
        Me.CheckBoxX3.Text = "Verso terreno"
        '
        'CheckBoxX4
        '
        Me.CheckBoxX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX4.Location = New System.Drawing.Point(37, 145)
        Me.CheckBoxX4.Name = "CheckBoxX4"
        Me.CheckBoxX4.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX4.TabIndex = 71
        Me.CheckBoxX4.Text = "Verso esterno"
        '
        'CheckBoxX5
        '
        Me.CheckBoxX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX5.Location = New System.Drawing.Point(37, 262)
        Me.CheckBoxX5.Name = "CheckBoxX5"
        Me.CheckBoxX5.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX5.TabIndex = 72
        Me.CheckBoxX5.Text = "Verso esterno"
        '
        'CheckBoxX6
        '
        Me.CheckBoxX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX6.Location = New System.Drawing.Point(37, 379)
        Me.CheckBoxX6.Name = "CheckBoxX6"
        Me.CheckBoxX6.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX6.TabIndex = 73
        Me.CheckBoxX6.Text = "Verso esterno"
        '
        'CheckBoxX7
        '
        Me.CheckBoxX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX7.Location = New System.Drawing.Point(37, 174)
        Me.CheckBoxX7.Name = "CheckBoxX7"
        Me.CheckBoxX7.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX7.TabIndex = 74
        Me.CheckBoxX7.Text = "Verso ZNR"
        '
        'CheckBoxX8
        '
        Me.CheckBoxX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX8.Location = New System.Drawing.Point(37, 291)
        Me.CheckBoxX8.Name = "CheckBoxX8"
        Me.CheckBoxX8.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX8.TabIndex = 75
        Me.CheckBoxX8.Text = "Verso ZNR"
        '
        'CheckBoxX9
        '
        Me.CheckBoxX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX9.Location = New System.Drawing.Point(37, 408)
        Me.CheckBoxX9.Name = "CheckBoxX9"
        Me.CheckBoxX9.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX9.TabIndex = 76
        Me.CheckBoxX9.Text = "Verso ZNR"
        '
        'CheckBoxX10
        '
        Me.CheckBoxX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX10.Location = New System.Drawing.Point(37, 203)
        Me.CheckBoxX10.Name = "CheckBoxX10"
        Me.CheckBoxX10.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX10.TabIndex = 77
        Me.CheckBoxX10.Text = "Verso terreno"
        '
        'CheckBoxX11
        '
        Me.CheckBoxX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX11.Location = New System.Drawing.Point(37, 320)
        Me.CheckBoxX11.Name = "CheckBoxX11"
        Me.CheckBoxX11.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX11.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX11.TabIndex = 78
        Me.CheckBoxX11.Text = "Verso terreno"
        '
        'CheckBoxX12
        '
        Me.CheckBoxX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CheckBoxX12.Location = New System.Drawing.Point(37, 437)
        Me.CheckBoxX12.Name = "CheckBoxX12"
        Me.CheckBoxX12.Size = New System.Drawing.Size(100, 23)
        Me.CheckBoxX12.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CheckBoxX12.TabIndex = 79
        Me.CheckBoxX12.Text = "Verso terreno"
        '
        'LogicalLabel1
        '
        Me.LogicalLabel1.AutoSize = True
        Me.LogicalLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel1.Location = New System.Drawing.Point(143, 25)
        Me.LogicalLabel1.Name = "LogicalLabel1"
        Me.LogicalLabel1.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel1.TabIndex = 80
        Me.LogicalLabel1.Text = "10 %"
        '
        'LogicalLabel2
        '
        Me.LogicalLabel2.AutoSize = True
        Me.LogicalLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel2.Location = New System.Drawing.Point(143, 54)
        Me.LogicalLabel2.Name = "LogicalLabel2"
        Me.LogicalLabel2.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel2.TabIndex = 81
        Me.LogicalLabel2.Text = "10 %"
        '
        'LogicalLabel3
        '
        Me.LogicalLabel3.AutoSize = True
        Me.LogicalLabel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel3.Location = New System.Drawing.Point(143, 83)
        Me.LogicalLabel3.Name = "LogicalLabel3"
        Me.LogicalLabel3.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel3.TabIndex = 82
        Me.LogicalLabel3.Text = "10 %"
        '
        'LogicalLabel4
        '
        Me.LogicalLabel4.AutoSize = True
        Me.LogicalLabel4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel4.Location = New System.Drawing.Point(143, 142)
        Me.LogicalLabel4.Name = "LogicalLabel4"
        Me.LogicalLabel4.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel4.TabIndex = 83
        Me.LogicalLabel4.Text = "10 %"
        '
        'LogicalLabel5
        '
        Me.LogicalLabel5.AutoSize = True
        Me.LogicalLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel5.Location = New System.Drawing.Point(143, 171)
        Me.LogicalLabel5.Name = "LogicalLabel5"
        Me.LogicalLabel5.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel5.TabIndex = 84
        Me.LogicalLabel5.Text = "10 %"
        '
        'LogicalLabel6
        '
        Me.LogicalLabel6.AutoSize = True
        Me.LogicalLabel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel6.Location = New System.Drawing.Point(143, 200)
        Me.LogicalLabel6.Name = "LogicalLabel6"
        Me.LogicalLabel6.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel6.TabIndex = 85
        Me.LogicalLabel6.Text = "10 %"
        '
        'LogicalLabel7
        '
        Me.LogicalLabel7.AutoSize = True
        Me.LogicalLabel7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel7.Location = New System.Drawing.Point(143, 259)
        Me.LogicalLabel7.Name = "LogicalLabel7"
        Me.LogicalLabel7.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel7.TabIndex = 86
        Me.LogicalLabel7.Text = "10 %"
        '
        'LogicalLabel8
        '
        Me.LogicalLabel8.AutoSize = True
        Me.LogicalLabel8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel8.Location = New System.Drawing.Point(143, 288)
        Me.LogicalLabel8.Name = "LogicalLabel8"
        Me.LogicalLabel8.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel8.TabIndex = 87
        Me.LogicalLabel8.Text = "10 %"
        '
        'LogicalLabel9
        '
        Me.LogicalLabel9.AutoSize = True
        Me.LogicalLabel9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel9.Location = New System.Drawing.Point(143, 317)
        Me.LogicalLabel9.Name = "LogicalLabel9"
        Me.LogicalLabel9.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel9.TabIndex = 88
        Me.LogicalLabel9.Text = "10 %"
        '
        'LogicalLabel10
        '
        Me.LogicalLabel10.AutoSize = True
        Me.LogicalLabel10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel10.Location = New System.Drawing.Point(143, 376)
        Me.LogicalLabel10.Name = "LogicalLabel10"
        Me.LogicalLabel10.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel10.TabIndex = 89
        Me.LogicalLabel10.Text = "10 %"
        '
        'LogicalLabel11
        '
        Me.LogicalLabel11.AutoSize = True
        Me.LogicalLabel11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel11.Location = New System.Drawing.Point(143, 405)
        Me.LogicalLabel11.Name = "LogicalLabel11"
        Me.LogicalLabel11.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel11.TabIndex = 90
        Me.LogicalLabel11.Text = "10 %"
        '
        'LogicalLabel12
        '
        Me.LogicalLabel12.AutoSize = True
        Me.LogicalLabel12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel12.Location = New System.Drawing.Point(143, 434)
        Me.LogicalLabel12.Name = "LogicalLabel12"
        Me.LogicalLabel12.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel12.TabIndex = 91
        Me.LogicalLabel12.Text = "10 %"
        '
        'LogicalLabel13
        '
        Me.LogicalLabel13.AutoSize = True
        Me.LogicalLabel13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel13.Location = New System.Drawing.Point(199, 25)
        Me.LogicalLabel13.Name = "LogicalLabel13"
        Me.LogicalLabel13.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel13.TabIndex = 104
        Me.LogicalLabel13.Text = "10 %"
        '
        'LogicalLabel14
        '
        Me.LogicalLabel14.AutoSize = True
        Me.LogicalLabel14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel14.Location = New System.Drawing.Point(199, 54)
        Me.LogicalLabel14.Name = "LogicalLabel14"
        Me.LogicalLabel14.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel14.TabIndex = 105
        Me.LogicalLabel14.Text = "10 %"
        '
        'LogicalLabel15
        '
        Me.LogicalLabel15.AutoSize = True
        Me.LogicalLabel15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel15.Location = New System.Drawing.Point(199, 83)
        Me.LogicalLabel15.Name = "LogicalLabel15"
        Me.LogicalLabel15.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel15.TabIndex = 106
        Me.LogicalLabel15.Text = "10 %"
        '
        'LogicalLabel16
        '
        Me.LogicalLabel16.AutoSize = True
        Me.LogicalLabel16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel16.Location = New System.Drawing.Point(199, 142)
        Me.LogicalLabel16.Name = "LogicalLabel16"
        Me.LogicalLabel16.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel16.TabIndex = 107
        Me.LogicalLabel16.Text = "10 %"
        '
        'LogicalLabel17
        '
        Me.LogicalLabel17.AutoSize = True
        Me.LogicalLabel17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel17.Location = New System.Drawing.Point(199, 171)
        Me.LogicalLabel17.Name = "LogicalLabel17"
        Me.LogicalLabel17.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel17.TabIndex = 108
        Me.LogicalLabel17.Text = "10 %"
        '
        'LogicalLabel18
        '
        Me.LogicalLabel18.AutoSize = True
        Me.LogicalLabel18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel18.Location = New System.Drawing.Point(199, 200)
        Me.LogicalLabel18.Name = "LogicalLabel18"
        Me.LogicalLabel18.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel18.TabIndex = 109
        Me.LogicalLabel18.Text = "10 %"
        '
        'LogicalLabel19
        '
        Me.LogicalLabel19.AutoSize = True
        Me.LogicalLabel19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel19.Location = New System.Drawing.Point(199, 259)
        Me.LogicalLabel19.Name = "LogicalLabel19"
        Me.LogicalLabel19.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel19.TabIndex = 110
        Me.LogicalLabel19.Text = "10 %"
        '
        'LogicalLabel20
        '
        Me.LogicalLabel20.AutoSize = True
        Me.LogicalLabel20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel20.Location = New System.Drawing.Point(199, 288)
        Me.LogicalLabel20.Name = "LogicalLabel20"
        Me.LogicalLabel20.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel20.TabIndex = 111
        Me.LogicalLabel20.Text = "10 %"
        '
        'LogicalLabel21
        '
        Me.LogicalLabel21.AutoSize = True
        Me.LogicalLabel21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel21.Location = New System.Drawing.Point(199, 317)
        Me.LogicalLabel21.Name = "LogicalLabel21"
        Me.LogicalLabel21.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel21.TabIndex = 112
        Me.LogicalLabel21.Text = "10 %"
        '
        'LogicalLabel22
        '
        Me.LogicalLabel22.AutoSize = True
        Me.LogicalLabel22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel22.Location = New System.Drawing.Point(199, 376)
        Me.LogicalLabel22.Name = "LogicalLabel22"
        Me.LogicalLabel22.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel22.TabIndex = 113
        Me.LogicalLabel22.Text = "10 %"
        '
        'LogicalLabel23
        '
        Me.LogicalLabel23.AutoSize = True
        Me.LogicalLabel23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel23.Location = New System.Drawing.Point(199, 405)
        Me.LogicalLabel23.Name = "LogicalLabel23"
        Me.LogicalLabel23.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel23.TabIndex = 114
        Me.LogicalLabel23.Text = "10 %"
        '
        'LogicalLabel24
        '
        Me.LogicalLabel24.AutoSize = True
        Me.LogicalLabel24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel24.Location = New System.Drawing.Point(199, 434)
        Me.LogicalLabel24.Name = "LogicalLabel24"
        Me.LogicalLabel24.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel24.TabIndex = 115
        Me.LogicalLabel24.Text = "10 %"
        '
        'lblTotale
        '
        Me.lblTotale.AutoSize = True
        Me.lblTotale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTotale.Location = New System.Drawing.Point(385, 83)
        Me.lblTotale.Name = "lblTotale"
        Me.lblTotale.Size = New System.Drawing.Size(33, 13)
        Me.lblTotale.TabIndex = 116
        Me.lblTotale.Text = "10 %"
        '
        'LogicalLabel25
        '
        Me.LogicalLabel25.AutoSize = True
        Me.LogicalLabel25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel25.Location = New System.Drawing.Point(275, 25)
        Me.LogicalLabel25.Name = "LogicalLabel25"
        Me.LogicalLabel25.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel25.TabIndex = 117
        Me.LogicalLabel25.Text = "10 %"
        '
        'LogicalLabel26
        '
        Me.LogicalLabel26.AutoSize = True
        Me.LogicalLabel26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel26.Location = New System.Drawing.Point(275, 54)
        Me.LogicalLabel26.Name = "LogicalLabel26"
        Me.LogicalLabel26.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel26.TabIndex = 118
        Me.LogicalLabel26.Text = "10 %"
        '
        'LogicalLabel27
        '
        Me.LogicalLabel27.AutoSize = True
        Me.LogicalLabel27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel27.Location = New System.Drawing.Point(275, 83)
        Me.LogicalLabel27.Name = "LogicalLabel27"
        Me.LogicalLabel27.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel27.TabIndex = 119
        Me.LogicalLabel27.Text = "10 %"
        '
        'LogicalLabel28
        '
        Me.LogicalLabel28.AutoSize = True
        Me.LogicalLabel28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel28.Location = New System.Drawing.Point(275, 142)
        Me.LogicalLabel28.Name = "LogicalLabel28"
        Me.LogicalLabel28.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel28.TabIndex = 120
        Me.LogicalLabel28.Text = "10 %"
        '
        'LogicalLabel29
        '
        Me.LogicalLabel29.AutoSize = True
        Me.LogicalLabel29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel29.Location = New System.Drawing.Point(275, 171)
        Me.LogicalLabel29.Name = "LogicalLabel29"
        Me.LogicalLabel29.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel29.TabIndex = 121
        Me.LogicalLabel29.Text = "10 %"
        '
        'LogicalLabel30
        '
        Me.LogicalLabel30.AutoSize = True
        Me.LogicalLabel30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel30.Location = New System.Drawing.Point(275, 200)
        Me.LogicalLabel30.Name = "LogicalLabel30"
        Me.LogicalLabel30.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel30.TabIndex = 122
        Me.LogicalLabel30.Text = "10 %"
        '
        'LogicalLabel31
        '
        Me.LogicalLabel31.AutoSize = True
        Me.LogicalLabel31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel31.Location = New System.Drawing.Point(275, 259)
        Me.LogicalLabel31.Name = "LogicalLabel31"
        Me.LogicalLabel31.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel31.TabIndex = 123
        Me.LogicalLabel31.Text = "10 %"
        '
        'LogicalLabel32
        '
        Me.LogicalLabel32.AutoSize = True
        Me.LogicalLabel32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel32.Location = New System.Drawing.Point(275, 288)
        Me.LogicalLabel32.Name = "LogicalLabel32"
        Me.LogicalLabel32.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel32.TabIndex = 124
        Me.LogicalLabel32.Text = "10 %"
        '
        'LogicalLabel33
        '
        Me.LogicalLabel33.AutoSize = True
        Me.LogicalLabel33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel33.Location = New System.Drawing.Point(275, 317)
        Me.LogicalLabel33.Name = "LogicalLabel33"
        Me.LogicalLabel33.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel33.TabIndex = 125
        Me.LogicalLabel33.Text = "10 %"
        '
        'LogicalLabel34
        '
        Me.LogicalLabel34.AutoSize = True
        Me.LogicalLabel34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel34.Location = New System.Drawing.Point(275, 376)
        Me.LogicalLabel34.Name = "LogicalLabel34"
        Me.LogicalLabel34.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel34.TabIndex = 126
        Me.LogicalLabel34.Text = "10 %"
        '
        'LogicalLabel35
        '
        Me.LogicalLabel35.AutoSize = True
        Me.LogicalLabel35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel35.Location = New System.Drawing.Point(275, 405)
        Me.LogicalLabel35.Name = "LogicalLabel35"
        Me.LogicalLabel35.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel35.TabIndex = 127
        Me.LogicalLabel35.Text = "10 %"
        '
        'LogicalLabel36
        '
        Me.LogicalLabel36.AutoSize = True
        Me.LogicalLabel36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LogicalLabel36.Location = New System.Drawing.Point(275, 434)
        Me.LogicalLabel36.Name = "LogicalLabel36"
        Me.LogicalLabel36.Size = New System.Drawing.Size(33, 13)
        Me.LogicalLabel36.TabIndex = 128
        Me.LogicalLabel36.Text = "10 %"
        '
        'ctrWizard_ConfrontaSuperbonusRiepilogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrWizard_ConfrontaSuperbonusRiepilogo"
        Me.Size = New System.Drawing.Size(603, 481)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbl As TableLayoutPanel
    Friend WithEvents Label16 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX3 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX4 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX5 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX6 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX7 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX8 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX9 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX10 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX11 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxX12 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel2 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel3 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel4 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel5 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel6 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel7 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel8 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel9 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel10 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel11 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel12 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel13 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel14 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel15 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel16 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel17 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel18 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel19 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel20 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel21 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel22 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel23 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel24 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents lblTotale As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel25 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel26 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel27 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel28 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel29 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel30 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel31 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel32 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel33 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel34 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel35 As RensaTra.Controlli.LogicalLabel
    Friend WithEvents LogicalLabel36 As RensaTra.Controlli.LogicalLabel
End Class
End Namespace
