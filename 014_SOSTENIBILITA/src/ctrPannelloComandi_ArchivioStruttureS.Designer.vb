<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloComandi_ArchivioStruttureS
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.PanelToolbar = New System.Windows.Forms.Panel()
        Me.btnChiudi = New DevComponents.DotNetBar.ButtonX()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonX()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonX()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1.Location = New System.Drawing.Point(1, 33)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.Size = New System.Drawing.Size(623, 379)
        Me.DataGridView1.TabIndex = 2
        Me.DataGridView1.TabStop = False
        '
        'PanelToolbar
        '
        Me.PanelToolbar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelToolbar.Controls.Add(Me.btnChiudi)
        Me.PanelToolbar.Controls.Add(Me.btnElimina)
        Me.PanelToolbar.Controls.Add(Me.btnNuovo)
        Me.PanelToolbar.Controls.Add(Me.btnSalva)
        Me.PanelToolbar.Controls.Add(Me.Line1)
        Me.PanelToolbar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolbar.Location = New System.Drawing.Point(1, 1)
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Size = New System.Drawing.Size(623, 32)
        Me.PanelToolbar.TabIndex = 3
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnChiudi.ImagePosition = CType(3, DevComponents.DotNetBar.eImagePosition)
        Me.btnChiudi.Location = New System.Drawing.Point(595, 0)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.ShowSubItems = False
        Me.btnChiudi.Size = New System.Drawing.Size(28, 31)
        Me.btnChiudi.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnChiudi.Symbol = "58826"
        Me.btnChiudi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChiudi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnChiudi.SymbolSize = 16.0!
        Me.btnChiudi.TabIndex = 9
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnElimina.ImagePosition = CType(3, DevComponents.DotNetBar.eImagePosition)
        Me.btnElimina.Location = New System.Drawing.Point(56, 0)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.ShowSubItems = False
        Me.btnElimina.Size = New System.Drawing.Size(28, 31)
        Me.btnElimina.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnElimina.Symbol = "58829"
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina.SymbolSize = 16.0!
        Me.btnElimina.TabIndex = 8
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNuovo.ImagePosition = CType(3, DevComponents.DotNetBar.eImagePosition)
        Me.btnNuovo.Location = New System.Drawing.Point(28, 0)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.ShowSubItems = False
        Me.btnNuovo.Size = New System.Drawing.Size(28, 31)
        Me.btnNuovo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnNuovo.Symbol = "57672"
        Me.btnNuovo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovo.SymbolSize = 16.0!
        Me.btnNuovo.TabIndex = 6
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSalva.ImagePosition = CType(3, DevComponents.DotNetBar.eImagePosition)
        Me.btnSalva.Location = New System.Drawing.Point(0, 0)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.ShowSubItems = False
        Me.btnSalva.Size = New System.Drawing.Size(28, 31)
        Me.btnSalva.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSalva.Symbol = "57697"
        Me.btnSalva.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnSalva.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnSalva.SymbolSize = 16.0!
        Me.btnSalva.TabIndex = 7
        Me.btnSalva.Visible = False
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 31)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(623, 1)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = False
        '
        'ctrPannelloComandi_ArchivioStruttureS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrPannelloComandi_ArchivioStruttureS"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(625, 413)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolbar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents PanelToolbar As Panel
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
