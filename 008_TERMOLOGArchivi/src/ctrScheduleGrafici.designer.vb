Imports TERMOLOG.Archivi
Namespace Global.TERMOLOG.Archivi
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrScheduleGrafici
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
        Me.MicroChart1 = New DevComponents.DotNetBar.MicroChart()
        Me.MicroChart2 = New DevComponents.DotNetBar.MicroChart()
        Me.MicroChart3 = New DevComponents.DotNetBar.MicroChart()
        Me.MicroChart4 = New DevComponents.DotNetBar.MicroChart()
        Me.MicroChart5 = New DevComponents.DotNetBar.MicroChart()
        Me.MicroChart6 = New DevComponents.DotNetBar.MicroChart()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MicroChart1
        '
        '
        '
        '
        Me.MicroChart1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart1.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart1.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart1.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart1.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart1.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart1.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart1.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart1.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart1.BackgroundStyle.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MicroChart1.BackgroundStyle.TextColor = System.Drawing.Color.Black
        Me.MicroChart1.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart1.ColumnChartStyle.PositiveBarColor = System.Drawing.Color.DarkOrange
        Me.MicroChart1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicroChart1.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart1.FocusCuesEnabled = False
        Me.MicroChart1.Location = New System.Drawing.Point(0, 18)
        Me.MicroChart1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart1.Name = "MicroChart1"
        Me.MicroChart1.Size = New System.Drawing.Size(343, 32)
        Me.MicroChart1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart1.TabIndex = 0
        Me.MicroChart1.Text = "MicroChart1"
        '
        'MicroChart2
        '
        '
        '
        '
        Me.MicroChart2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart2.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart2.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart2.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart2.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart2.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart2.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart2.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart2.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart2.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart2.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart2.ColumnChartStyle.PositiveBarColor = System.Drawing.Color.CadetBlue
        Me.MicroChart2.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart2.FocusCuesEnabled = False
        Me.MicroChart2.Location = New System.Drawing.Point(0, 68)
        Me.MicroChart2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart2.Name = "MicroChart2"
        Me.MicroChart2.Size = New System.Drawing.Size(343, 32)
        Me.MicroChart2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart2.TabIndex = 1
        Me.MicroChart2.Text = "MicroChart2"
        '
        'MicroChart3
        '
        '
        '
        '
        Me.MicroChart3.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart3.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart3.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart3.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart3.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart3.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart3.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart3.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart3.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart3.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart3.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart3.ColumnChartStyle.PositiveBarColor = System.Drawing.Color.Tan
        Me.MicroChart3.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart3.Location = New System.Drawing.Point(0, 118)
        Me.MicroChart3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart3.Name = "MicroChart3"
        Me.MicroChart3.Size = New System.Drawing.Size(343, 32)
        Me.MicroChart3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart3.TabIndex = 2
        Me.MicroChart3.Text = "MicroChart3"
        '
        'MicroChart4
        '
        '
        '
        '
        Me.MicroChart4.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart4.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart4.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart4.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart4.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart4.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart4.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart4.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart4.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart4.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart4.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart4.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart4.Location = New System.Drawing.Point(0, 18)
        Me.MicroChart4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart4.Name = "MicroChart4"
        Me.MicroChart4.Size = New System.Drawing.Size(342, 32)
        Me.MicroChart4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart4.TabIndex = 3
        Me.MicroChart4.Text = "MicroChart4"
        '
        'MicroChart5
        '
        '
        '
        '
        Me.MicroChart5.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart5.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart5.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart5.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart5.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart5.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart5.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart5.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart5.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart5.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart5.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart5.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart5.Location = New System.Drawing.Point(0, 68)
        Me.MicroChart5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart5.Name = "MicroChart5"
        Me.MicroChart5.Size = New System.Drawing.Size(342, 32)
        Me.MicroChart5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart5.TabIndex = 4
        Me.MicroChart5.Text = "MicroChart5"
        '
        'MicroChart6
        '
        '
        '
        '
        Me.MicroChart6.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart6.BackgroundStyle.BorderBottomWidth = 1
        Me.MicroChart6.BackgroundStyle.BorderColor = System.Drawing.Color.Silver
        Me.MicroChart6.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart6.BackgroundStyle.BorderLeftWidth = 1
        Me.MicroChart6.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart6.BackgroundStyle.BorderRightWidth = 1
        Me.MicroChart6.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.MicroChart6.BackgroundStyle.BorderTopWidth = 1
        Me.MicroChart6.BackgroundStyle.CornerDiameter = 3
        Me.MicroChart6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.MicroChart6.ChartType = DevComponents.DotNetBar.eMicroChartType.Column
        Me.MicroChart6.Dock = System.Windows.Forms.DockStyle.Top
        Me.MicroChart6.Location = New System.Drawing.Point(0, 118)
        Me.MicroChart6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MicroChart6.Name = "MicroChart6"
        Me.MicroChart6.Size = New System.Drawing.Size(342, 32)
        Me.MicroChart6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MicroChart6.TabIndex = 5
        Me.MicroChart6.Text = "MicroChart6"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MicroChart3)
        Me.Panel1.Controls.Add(Me.LabelX3)
        Me.Panel1.Controls.Add(Me.MicroChart2)
        Me.Panel1.Controls.Add(Me.LabelX2)
        Me.Panel1.Controls.Add(Me.MicroChart1)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(343, 167)
        Me.Panel1.TabIndex = 6
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX3.Location = New System.Drawing.Point(0, 100)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(343, 18)
        Me.LabelX3.TabIndex = 5
        Me.LabelX3.Text = "Ventilazione"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX2.Location = New System.Drawing.Point(0, 50)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(343, 18)
        Me.LabelX2.TabIndex = 4
        Me.LabelX2.Text = "Raffrescamento"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(343, 18)
        Me.LabelX1.TabIndex = 3
        Me.LabelX1.Text = "Riscaldamento"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.MicroChart6)
        Me.Panel2.Controls.Add(Me.LabelX5)
        Me.Panel2.Controls.Add(Me.MicroChart5)
        Me.Panel2.Controls.Add(Me.LabelX6)
        Me.Panel2.Controls.Add(Me.MicroChart4)
        Me.Panel2.Controls.Add(Me.LabelX4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 167)
        Me.Panel2.TabIndex = 7
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX5.Location = New System.Drawing.Point(0, 100)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(342, 18)
        Me.LabelX5.TabIndex = 7
        Me.LabelX5.Text = "Produzione vapore"
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX6.Location = New System.Drawing.Point(0, 50)
        Me.LabelX6.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(342, 18)
        Me.LabelX6.TabIndex = 8
        Me.LabelX6.Text = "Apporti gratuiti"
        Me.LabelX6.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX4.Location = New System.Drawing.Point(0, 0)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(342, 18)
        Me.LabelX4.TabIndex = 6
        Me.LabelX4.Text = "Temperatura ventilazione"
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(689, 167)
        Me.SplitContainer1.SplitterDistance = 343
        Me.SplitContainer1.TabIndex = 3
        '
        'ctrScheduleGrafici
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrScheduleGrafici"
        Me.Size = New System.Drawing.Size(689, 167)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MicroChart1 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents MicroChart2 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents MicroChart3 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents MicroChart4 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents MicroChart5 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents MicroChart6 As DevComponents.DotNetBar.MicroChart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX

End Class
End Namespace
