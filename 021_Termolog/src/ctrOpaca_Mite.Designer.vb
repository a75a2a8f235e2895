<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Mite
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
        Me.components = New System.ComponentModel.Container()
        Me.PanelMite = New System.Windows.Forms.Panel()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtCostoTotale = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtCostoIVA = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtCostoNonMite = New RensaTra.Controlli.LogicalTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtCostoMite = New RensaTra.Controlli.LogicalTextBox()
        Me.cmbMite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMite = New System.Windows.Forms.Label()
        Me.lblMite = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMite.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMite
        '
        Me.PanelMite.BackColor = System.Drawing.Color.Transparent
        Me.PanelMite.Controls.Add(Me.Label113)
        Me.PanelMite.Controls.Add(Me.Label116)
        Me.PanelMite.Controls.Add(Me.Label115)
        Me.PanelMite.Controls.Add(Me.txtCostoTotale)
        Me.PanelMite.Controls.Add(Me.Label112)
        Me.PanelMite.Controls.Add(Me.txtCostoIVA)
        Me.PanelMite.Controls.Add(Me.Label2)
        Me.PanelMite.Controls.Add(Me.Label38)
        Me.PanelMite.Controls.Add(Me.txtCostoNonMite)
        Me.PanelMite.Controls.Add(Me.Label31)
        Me.PanelMite.Controls.Add(Me.Label32)
        Me.PanelMite.Controls.Add(Me.txtCostoMite)
        Me.PanelMite.Controls.Add(Me.cmbMite)
        Me.PanelMite.Controls.Add(Me.txtMite)
        Me.PanelMite.Controls.Add(Me.lblMite)
        Me.PanelMite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMite.Location = New System.Drawing.Point(0, 0)
        Me.PanelMite.Name = "PanelMite"
        Me.PanelMite.Size = New System.Drawing.Size(631, 393)
        Me.PanelMite.TabIndex = 1
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label113.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label113.Location = New System.Drawing.Point(14, 106)
        Me.Label113.Name = "Label113"
        Me.Label113.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label113.Size = New System.Drawing.Size(57, 13)
        Me.Label113.TabIndex = 750
        Me.Label113.Text = "Totale IVA"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label116.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label116.Location = New System.Drawing.Point(451, 128)
        Me.Label116.Name = "Label116"
        Me.Label116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label116.Size = New System.Drawing.Size(13, 13)
        Me.Label116.TabIndex = 749
        Me.Label116.Text = "€"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label115.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label115.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label115.Location = New System.Drawing.Point(296, 128)
        Me.Label115.Name = "Label115"
        Me.Label115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label115.Size = New System.Drawing.Size(46, 17)
        Me.Label115.TabIndex = 747
        Me.Label115.Text = "Totale"
        '
        'txtCostoTotale
        '
        Me.txtCostoTotale.BackColor = System.Drawing.Color.Transparent
        Me.txtCostoTotale.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCostoTotale.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtCostoTotale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCostoTotale.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtCostoTotale.Location = New System.Drawing.Point(353, 127)
        Me.txtCostoTotale.Name = "txtCostoTotale"
        Me.txtCostoTotale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCostoTotale.Size = New System.Drawing.Size(83, 20)
        Me.txtCostoTotale.TabIndex = 748
        Me.txtCostoTotale.Text = "0"
        Me.txtCostoTotale.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label112.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label112.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label112.Location = New System.Drawing.Point(451, 104)
        Me.Label112.Name = "Label112"
        Me.Label112.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label112.Size = New System.Drawing.Size(13, 13)
        Me.Label112.TabIndex = 746
        Me.Label112.Text = "€"
        '
        'txtCostoIVA
        '
        Me.txtCostoIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoIVA.Location = New System.Drawing.Point(356, 99)
        Me.txtCostoIVA.Name = "txtCostoIVA"
        Me.txtCostoIVA.Size = New System.Drawing.Size(80, 22)
        Me.txtCostoIVA.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCostoIVA.TabIndex = 745
        Me.txtCostoIVA.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtCostoIVA.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoIVA.ValoreMaxValidazione = 0R
        Me.txtCostoIVA.ValoreMinValidazione = 0R
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(451, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 744
        Me.Label2.Text = "€"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(13, 76)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(227, 13)
        Me.Label38.TabIndex = 742
        Me.Label38.Text = "Totale lavorazioni escluse da Decreto MiTE "
        '
        'txtCostoNonMite
        '
        Me.txtCostoNonMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoNonMite.Location = New System.Drawing.Point(356, 71)
        Me.txtCostoNonMite.Name = "txtCostoNonMite"
        Me.txtCostoNonMite.Size = New System.Drawing.Size(80, 22)
        Me.txtCostoNonMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCostoNonMite.TabIndex = 743
        Me.txtCostoNonMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtCostoNonMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoNonMite.ValoreMaxValidazione = 0R
        Me.txtCostoNonMite.ValoreMinValidazione = 0R
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(451, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 741
        Me.Label31.Text = "€"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(13, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(196, 13)
        Me.Label32.TabIndex = 739
        Me.Label32.Text = "Totale costo materiali (Decreto MiTE) "
        '
        'txtCostoMite
        '
        Me.txtCostoMite.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCostoMite.Location = New System.Drawing.Point(356, 43)
        Me.txtCostoMite.Name = "txtCostoMite"
        Me.txtCostoMite.Size = New System.Drawing.Size(80, 22)
        Me.txtCostoMite.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.txtCostoMite.TabIndex = 740
        Me.txtCostoMite.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Round
        Me.txtCostoMite.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtCostoMite.ValoreMaxValidazione = 0R
        Me.txtCostoMite.ValoreMinValidazione = 0R
        '
        'cmbMite
        '
        Me.cmbMite.DisplayMember = "Text"
        Me.cmbMite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbMite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMite.ForeColor = System.Drawing.Color.Black
        Me.cmbMite.FormattingEnabled = True
        Me.cmbMite.ItemHeight = 16
        Me.cmbMite.Location = New System.Drawing.Point(199, 12)
        Me.cmbMite.Name = "cmbMite"
        Me.cmbMite.Size = New System.Drawing.Size(237, 22)
        Me.cmbMite.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2010
        Me.cmbMite.TabIndex = 738
        '
        'txtMite
        '
        Me.txtMite.AutoSize = True
        Me.txtMite.BackColor = System.Drawing.Color.Transparent
        Me.txtMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtMite.Location = New System.Drawing.Point(452, 18)
        Me.txtMite.Name = "txtMite"
        Me.txtMite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMite.Size = New System.Drawing.Size(37, 13)
        Me.txtMite.TabIndex = 737
        Me.txtMite.Text = "0,00 €"
        '
        'lblMite
        '
        Me.lblMite.AutoSize = True
        Me.lblMite.BackColor = System.Drawing.Color.Transparent
        Me.lblMite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMite.Location = New System.Drawing.Point(14, 16)
        Me.lblMite.Name = "lblMite"
        Me.lblMite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMite.Size = New System.Drawing.Size(147, 13)
        Me.lblMite.TabIndex = 736
        Me.lblMite.Text = "Costi massimi Decreto MiTE"
        '
        'ctrOpaca_Mite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelMite)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Mite"
        Me.Size = New System.Drawing.Size(631, 393)
        Me.PanelMite.ResumeLayout(False)
        Me.PanelMite.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelMite As Panel
    Public WithEvents Label113 As Label
    Public WithEvents Label116 As Label
    Public WithEvents Label115 As Label
    Public WithEvents txtCostoTotale As Label
    Public WithEvents Label112 As Label
    Friend WithEvents txtCostoIVA As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label2 As Label
    Public WithEvents Label38 As Label
    Friend WithEvents txtCostoNonMite As RensaTra.Controlli.LogicalTextBox
    Public WithEvents Label31 As Label
    Public WithEvents Label32 As Label
    Friend WithEvents txtCostoMite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbMite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents txtMite As Label
    Public WithEvents lblMite As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
End Class
