<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTabella_SolareTermico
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
    Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
    Me.PanelCombo = New System.Windows.Forms.Panel()
    Me.cmbElemento = New DevComponents.DotNetBar.Controls.ComboBoxEx()
    Me.PanelGriglia = New System.Windows.Forms.Panel()
    Me.PanelInfo = New System.Windows.Forms.Panel()
    Me.lblAccumulo = New System.Windows.Forms.Label()
    Me.lblArea = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PanelCombo.SuspendLayout()
    Me.PanelGriglia.SuspendLayout()
    Me.PanelInfo.SuspendLayout()
    Me.SuspendLayout()
    '
    'DataGridViewX1
    '
    Me.DataGridViewX1.AllowUserToAddRows = False
    Me.DataGridViewX1.AllowUserToDeleteRows = False
    Me.DataGridViewX1.AllowUserToResizeColumns = False
    Me.DataGridViewX1.AllowUserToResizeRows = False
    Me.DataGridViewX1.BackgroundColor = System.Drawing.Color.White
    Me.DataGridViewX1.BorderStyle = System.Windows.Forms.BorderStyle.None
    DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.DataGridViewX1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
    Me.DataGridViewX1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
    DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.DataGridViewX1.DefaultCellStyle = DataGridViewCellStyle8
    Me.DataGridViewX1.Dock = System.Windows.Forms.DockStyle.Top
    Me.DataGridViewX1.EnableHeadersVisualStyles = False
    Me.DataGridViewX1.GridColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
    Me.DataGridViewX1.HighlightSelectedColumnHeaders = False
    Me.DataGridViewX1.Location = New System.Drawing.Point(10, 10)
    Me.DataGridViewX1.MultiSelect = False
    Me.DataGridViewX1.Name = "DataGridViewX1"
    Me.DataGridViewX1.PaintEnhancedSelection = False
    Me.DataGridViewX1.ReadOnly = True
    DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.DataGridViewX1.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
    Me.DataGridViewX1.RowTemplate.Height = 20
    Me.DataGridViewX1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
    Me.DataGridViewX1.Size = New System.Drawing.Size(333, 393)
    Me.DataGridViewX1.TabIndex = 4
    '
    'PanelCombo
    '
    Me.PanelCombo.AutoSize = True
    Me.PanelCombo.Controls.Add(Me.cmbElemento)
    Me.PanelCombo.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelCombo.Location = New System.Drawing.Point(0, 0)
    Me.PanelCombo.Name = "PanelCombo"
    Me.PanelCombo.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.PanelCombo.Size = New System.Drawing.Size(353, 29)
    Me.PanelCombo.TabIndex = 9
    Me.PanelCombo.Visible = False
    '
    'cmbElemento
    '
    Me.cmbElemento.DisplayMember = "Text"
    Me.cmbElemento.Dock = System.Windows.Forms.DockStyle.Top
    Me.cmbElemento.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cmbElemento.Font = New System.Drawing.Font("Segoe UI", 12.0!)
    Me.cmbElemento.ForeColor = System.Drawing.Color.Black
    Me.cmbElemento.FormattingEnabled = True
    Me.cmbElemento.ItemHeight = 23
    Me.cmbElemento.Location = New System.Drawing.Point(5, 0)
    Me.cmbElemento.Name = "cmbElemento"
    Me.cmbElemento.Size = New System.Drawing.Size(343, 29)
    Me.cmbElemento.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.cmbElemento.TabIndex = 0
    '
    'PanelGriglia
    '
    Me.PanelGriglia.AutoSize = True
    Me.PanelGriglia.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.PanelGriglia.Controls.Add(Me.DataGridViewX1)
    Me.PanelGriglia.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelGriglia.Location = New System.Drawing.Point(0, 123)
    Me.PanelGriglia.Name = "PanelGriglia"
    Me.PanelGriglia.Padding = New System.Windows.Forms.Padding(10, 10, 10, 5)
    Me.PanelGriglia.Size = New System.Drawing.Size(353, 408)
    Me.PanelGriglia.TabIndex = 10
    '
    'PanelInfo
    '
    Me.PanelInfo.Controls.Add(Me.lblAccumulo)
    Me.PanelInfo.Controls.Add(Me.lblArea)
    Me.PanelInfo.Controls.Add(Me.Label2)
    Me.PanelInfo.Controls.Add(Me.Label1)
    Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Top
    Me.PanelInfo.Location = New System.Drawing.Point(0, 29)
    Me.PanelInfo.Name = "PanelInfo"
    Me.PanelInfo.Size = New System.Drawing.Size(353, 94)
    Me.PanelInfo.TabIndex = 11
    '
    'lblAccumulo
    '
    Me.lblAccumulo.AutoSize = True
    Me.lblAccumulo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.lblAccumulo.Location = New System.Drawing.Point(7, 49)
    Me.lblAccumulo.Name = "lblAccumulo"
    Me.lblAccumulo.Size = New System.Drawing.Size(162, 19)
    Me.lblAccumulo.TabIndex = 0
    Me.lblAccumulo.Text = "Volume di accumulo: {0} l"
    '
    'lblArea
    '
    Me.lblArea.AutoSize = True
    Me.lblArea.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.lblArea.Location = New System.Drawing.Point(7, 29)
    Me.lblArea.Name = "lblArea"
    Me.lblArea.Size = New System.Drawing.Size(188, 19)
    Me.lblArea.TabIndex = 0
    Me.lblArea.Text = "Area del campo solare: {0} m²"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
    Me.Label2.Location = New System.Drawing.Point(7, 72)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(299, 13)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "Energie espresse in kWh/anno. Verde: richiesta - Rosso: coperta"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
    Me.Label1.Location = New System.Drawing.Point(7, 8)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(260, 19)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Producibilità dell'impianto solare termico "
    '
    'ctrTabella_SolareTermico
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.Controls.Add(Me.PanelGriglia)
    Me.Controls.Add(Me.PanelInfo)
    Me.Controls.Add(Me.PanelCombo)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    Me.Name = "ctrTabella_SolareTermico"
    Me.Size = New System.Drawing.Size(353, 559)
    CType(Me.DataGridViewX1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PanelCombo.ResumeLayout(False)
    Me.PanelGriglia.ResumeLayout(False)
    Me.PanelInfo.ResumeLayout(False)
    Me.PanelInfo.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
  Friend WithEvents PanelCombo As System.Windows.Forms.Panel
  Friend WithEvents cmbElemento As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents PanelGriglia As System.Windows.Forms.Panel
  Friend WithEvents PanelInfo As System.Windows.Forms.Panel
  Friend WithEvents lblAccumulo As System.Windows.Forms.Label
  Friend WithEvents lblArea As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
