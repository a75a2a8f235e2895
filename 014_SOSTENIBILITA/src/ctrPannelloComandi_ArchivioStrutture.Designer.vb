<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPannelloComandi_ArchivioStrutture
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.Gainsboro
        Me.DataGridView1.Location = New System.Drawing.Point(1, 33)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView1.Size = New System.Drawing.Size(531, 265)
        Me.DataGridView1.TabIndex = 0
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
        Me.PanelToolbar.Size = New System.Drawing.Size(531, 32)
        Me.PanelToolbar.TabIndex = 1
        '
        'btnChiudi
        '
        Me.btnChiudi.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChiudi.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnChiudi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnChiudi.Location = New System.Drawing.Point(503, 0)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.ShowSubItems = False
        Me.btnChiudi.Size = New System.Drawing.Size(28, 31)
        Me.btnChiudi.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnChiudi.Symbol = ChrW(58826)
        Me.btnChiudi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChiudi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnChiudi.SymbolSize = 16.0!
        Me.btnChiudi.TabIndex = 9
        '
        'btnElimina
        '
        Me.btnElimina.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnElimina.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnElimina.Location = New System.Drawing.Point(56, 0)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.ShowSubItems = False
        Me.btnElimina.Size = New System.Drawing.Size(28, 31)
        Me.btnElimina.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnElimina.Symbol = ChrW(58829)
        Me.btnElimina.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnElimina.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnElimina.SymbolSize = 16.0!
        Me.btnElimina.TabIndex = 8
        '
        'btnNuovo
        '
        Me.btnNuovo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNuovo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Location = New System.Drawing.Point(28, 0)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.ShowSubItems = False
        Me.btnNuovo.Size = New System.Drawing.Size(28, 31)
        Me.btnNuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnNuovo.Symbol = ChrW(57672)
        Me.btnNuovo.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnNuovo.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnNuovo.SymbolSize = 16.0!
        Me.btnNuovo.TabIndex = 6
        '
        'btnSalva
        '
        Me.btnSalva.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSalva.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSalva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnSalva.Location = New System.Drawing.Point(0, 0)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.ShowSubItems = False
        Me.btnSalva.Size = New System.Drawing.Size(28, 31)
        Me.btnSalva.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSalva.Symbol = ChrW(57697)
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
        Me.Line1.Size = New System.Drawing.Size(531, 1)
        Me.Line1.TabIndex = 10
        Me.Line1.Text = "Line1"
        Me.Line1.Visible = False
        '
        'ctrPannelloComandi_ArchivioStrutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PanelToolbar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrPannelloComandi_ArchivioStrutture"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(533, 299)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolbar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelToolbar As System.Windows.Forms.Panel
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line

End Class
