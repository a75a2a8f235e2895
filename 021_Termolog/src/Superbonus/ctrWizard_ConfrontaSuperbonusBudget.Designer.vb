Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrWizard_ConfrontaSuperbonusBudget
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
    Me.tbl = New System.Windows.Forms.TableLayoutPanel()
    Me.CheckBoxX2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.CheckBoxX3 = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
    Me.LogicalTextBox1 = New RensaTra.Controlli.LogicalTextBox()
    Me.LogicalLabel1 = New RensaTra.Controlli.LogicalLabel(Me.components)
    Me.RangeSlider1 = New Syncfusion.Windows.Forms.Tools.RangeSlider()
    Me.tbl.SuspendLayout()
    Me.SuspendLayout()
    '
    'tbl
    '
    Me.tbl.ColumnCount = 3
    Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tbl.Controls.Add(Me.CheckBoxX2, 0, 1)
    Me.tbl.Controls.Add(Me.CheckBoxX3, 0, 2)
    Me.tbl.Controls.Add(Me.CheckBoxX1, 0, 0)
    Me.tbl.Controls.Add(Me.LogicalTextBox1, 1, 2)
    Me.tbl.Controls.Add(Me.LogicalLabel1, 2, 2)
    Me.tbl.Controls.Add(Me.RangeSlider1, 1, 1)
    Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tbl.Location = New System.Drawing.Point(0, 0)
    Me.tbl.Name = "tbl"
    Me.tbl.RowCount = 4
    Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tbl.Size = New System.Drawing.Size(446, 381)
    Me.tbl.TabIndex = 2
    '
    'CheckBoxX2
    '
    Me.CheckBoxX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.CheckBoxX2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
    Me.CheckBoxX2.Location = New System.Drawing.Point(3, 32)
    Me.CheckBoxX2.Name = "CheckBoxX2"
    Me.CheckBoxX2.Size = New System.Drawing.Size(100, 23)
    Me.CheckBoxX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
    Me.CheckBoxX2.TabIndex = 2
    Me.CheckBoxX2.Text = "Range"
    '
    'CheckBoxX3
    '
    Me.CheckBoxX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.CheckBoxX3.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
    Me.CheckBoxX3.Location = New System.Drawing.Point(3, 98)
    Me.CheckBoxX3.Name = "CheckBoxX3"
    Me.CheckBoxX3.Size = New System.Drawing.Size(100, 23)
    Me.CheckBoxX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
    Me.CheckBoxX3.TabIndex = 3
    Me.CheckBoxX3.Text = "Il mio budget è"
    '
    'CheckBoxX1
    '
    Me.CheckBoxX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.CheckBoxX1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
    Me.CheckBoxX1.Location = New System.Drawing.Point(3, 3)
    Me.CheckBoxX1.Name = "CheckBoxX1"
    Me.CheckBoxX1.Size = New System.Drawing.Size(100, 23)
    Me.CheckBoxX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
    Me.CheckBoxX1.TabIndex = 0
    Me.CheckBoxX1.Text = "Illimitato"
    '
    'LogicalTextBox1
    '
    Me.LogicalTextBox1.Location = New System.Drawing.Point(109, 98)
    Me.LogicalTextBox1.Name = "LogicalTextBox1"
    Me.LogicalTextBox1.Size = New System.Drawing.Size(100, 21)
    Me.LogicalTextBox1.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Generico
    Me.LogicalTextBox1.TabIndex = 4
    Me.LogicalTextBox1.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.NessunArrotondamento
    Me.LogicalTextBox1.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
    Me.LogicalTextBox1.ValoreMaxValidazione = 0.0R
    Me.LogicalTextBox1.ValoreMinValidazione = 0.0R
    '
    'LogicalLabel1
    '
    Me.LogicalLabel1.AutoSize = True
    Me.LogicalLabel1.Location = New System.Drawing.Point(215, 95)
    Me.LogicalLabel1.Name = "LogicalLabel1"
    Me.LogicalLabel1.Size = New System.Drawing.Size(13, 13)
    Me.LogicalLabel1.TabIndex = 5
    Me.LogicalLabel1.Text = "€"
    '
    'RangeSlider1
    '
    Me.RangeSlider1.BeforeTouchSize = New System.Drawing.Size(250, 60)
    Me.tbl.SetColumnSpan(Me.RangeSlider1, 2)
    Me.RangeSlider1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
    Me.RangeSlider1.ForeColor = System.Drawing.Color.Black
    Me.RangeSlider1.HighlightedThumbColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.RangeSlider1.LabelOrientation = System.Windows.Forms.Orientation.Vertical
    Me.RangeSlider1.Location = New System.Drawing.Point(109, 32)
    Me.RangeSlider1.Name = "RangeSlider1"
    Me.RangeSlider1.PushedThumbColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(148, Byte), Integer))
    Me.RangeSlider1.ShowLabels = True
    Me.RangeSlider1.Size = New System.Drawing.Size(250, 60)
    Me.RangeSlider1.TabIndex = 6
    Me.RangeSlider1.Text = "RangeSlider1"
    Me.RangeSlider1.ThemeName = "Default"
    Me.RangeSlider1.TickColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
    '
    'ctrWizard_ConfrontaSuperbonusBudget
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.tbl)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "ctrWizard_ConfrontaSuperbonusBudget"
    Me.Size = New System.Drawing.Size(446, 381)
    Me.tbl.ResumeLayout(False)
    Me.tbl.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents tbl As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents CheckBoxX2 As DevComponents.DotNetBar.Controls.CheckBoxX
  Friend WithEvents CheckBoxX3 As DevComponents.DotNetBar.Controls.CheckBoxX
  Friend WithEvents CheckBoxX1 As DevComponents.DotNetBar.Controls.CheckBoxX
  Friend WithEvents LogicalTextBox1 As RensaTra.Controlli.LogicalTextBox
  Friend WithEvents LogicalLabel1 As RensaTra.Controlli.LogicalLabel
  Friend WithEvents RangeSlider1 As Syncfusion.Windows.Forms.Tools.RangeSlider
End Class
End Namespace
