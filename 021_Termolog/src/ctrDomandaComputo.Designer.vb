<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrDomandaComputo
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
        Me.lblDomanda = New DevComponents.DotNetBar.LabelX()
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.Checkbox = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox = New RensaTra.Controlli.LogicalTextBox()
        Me.Combo = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.pctMite = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbl.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pctMite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDomanda
        '
        Me.lblDomanda.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblDomanda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDomanda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDomanda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDomanda.Location = New System.Drawing.Point(62, 3)
        Me.lblDomanda.Name = "lblDomanda"
        Me.lblDomanda.Size = New System.Drawing.Size(83, 28)
        Me.lblDomanda.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.lblDomanda.TabIndex = 1
        Me.lblDomanda.Text = "Question"
        '
        'tbl
        '
        Me.tbl.ColumnCount = 4
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 500.0!))
        Me.tbl.Controls.Add(Me.lblDomanda, 2, 0)
        Me.tbl.Controls.Add(Me.Checkbox, 1, 0)
        Me.tbl.Controls.Add(Me.Panel1, 3, 0)
        Me.tbl.Controls.Add(Me.pctMite, 0, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 1
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbl.Size = New System.Drawing.Size(648, 34)
        Me.tbl.TabIndex = 1
        '
        'Checkbox
        '
        Me.Checkbox.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.Checkbox.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Checkbox.CheckSignSize = New System.Drawing.Size(18, 18)
        Me.Checkbox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Checkbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Checkbox.FocusCuesEnabled = False
        Me.Checkbox.ForeColor = System.Drawing.Color.Black
        Me.Checkbox.Location = New System.Drawing.Point(34, 3)
        Me.Checkbox.Name = "Checkbox"
        Me.Checkbox.Size = New System.Drawing.Size(22, 28)
        Me.Checkbox.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.Checkbox.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.TextBox)
        Me.Panel1.Controls.Add(Me.Combo)
        Me.Panel1.Location = New System.Drawing.Point(148, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(500, 34)
        Me.Panel1.TabIndex = 4
        '
        'TextBox
        '
        Me.TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox.Location = New System.Drawing.Point(3, 5)
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(116, 25)
        Me.TextBox.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Decimale
        Me.TextBox.TabIndex = 3
        Me.TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Decimale
        Me.TextBox.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.TestoLibero
        Me.TextBox.ValoreMaxValidazione = 0.0R
        Me.TextBox.ValoreMinValidazione = 0.0R
        '
        'Combo
        '
        Me.Combo.DisplayMember = "Text"
        Me.Combo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo.DropDownWidth = 250
        Me.Combo.FocusCuesEnabled = False
        Me.Combo.ForeColor = System.Drawing.Color.Black
        Me.Combo.FormattingEnabled = True
        Me.Combo.IntegralHeight = False
        Me.Combo.ItemHeight = 19
        Me.Combo.Location = New System.Drawing.Point(3, 5)
        Me.Combo.MaxDropDownItems = 10
        Me.Combo.Name = "Combo"
        Me.Combo.Size = New System.Drawing.Size(494, 25)
        Me.Combo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.Combo.TabIndex = 0
        Me.Combo.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'pctMite
        '
        Me.pctMite.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pctMite.Location = New System.Drawing.Point(3, 4)
        Me.pctMite.Name = "pctMite"
        Me.pctMite.Size = New System.Drawing.Size(25, 25)
        Me.pctMite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pctMite.TabIndex = 5
        Me.pctMite.TabStop = False
        '
        'ctrDomandaComputo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.Name = "ctrDomandaComputo"
        Me.Size = New System.Drawing.Size(648, 34)
        Me.tbl.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pctMite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblDomanda As DevComponents.DotNetBar.LabelX
    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Combo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents Checkbox As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TextBox As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pctMite As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
