Imports LOGICAL_ControlliBase.Controlli
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaCombo
    Inherits CompilaBase

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDeroga = New LogicalLabel(Me.components)
        Me.lblTesto = New LogicalLabel(Me.components)
        Me.cmb = New LogicalCombo(Me.components)
        Me.tbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbl.Controls.Add(Me.lblDeroga, 1, 1)
        Me.tbl.Controls.Add(Me.lblTesto, 0, 0)
        Me.tbl.Controls.Add(Me.cmb, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 2
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(477, 50)
        Me.tbl.TabIndex = 0
        '
        'lblDeroga
        '
        '
        '
        '
        Me.lblDeroga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDeroga.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeroga.Location = New System.Drawing.Point(214, 21)
        Me.lblDeroga.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeroga.Name = "lblDeroga"
        Me.lblDeroga.Size = New System.Drawing.Size(263, 29)
        Me.lblDeroga.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblDeroga.TabIndex = 2
        Me.lblDeroga.Text = "Deroga"
        Me.lblDeroga.Visible = False
        Me.lblDeroga.WordWrap = True
        '
        'lblTesto
        '
        '
        '
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.lblTesto.Size = New System.Drawing.Size(214, 29)
        Me.lblTesto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblTesto.TabIndex = 0
        Me.lblTesto.Text = "Nome"
        Me.lblTesto.WordWrap = True
        '
        'cmb
        '
        Me.cmb.DisplayMember = "Text"
        Me.cmb.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmb.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmb.ForeColor = System.Drawing.Color.Black
        Me.cmb.FormattingEnabled = True
        Me.cmb.IntegralHeight = False
        Me.cmb.ItemHeight = 15
        Me.cmb.Location = New System.Drawing.Point(214, 0)
        Me.cmb.Margin = New System.Windows.Forms.Padding(0)
        Me.cmb.MaxDropDownItems = 10
        Me.cmb.Name = "cmb"
        Me.cmb.Size = New System.Drawing.Size(263, 21)
        Me.cmb.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.cmb.TabIndex = 1
        Me.cmb.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'CompilaCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CompilaCombo"
        Me.Size = New System.Drawing.Size(477, 62)
        Me.tbl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbl As TableLayoutPanel
    Private WithEvents lblTesto As LogicalLabel
    Private WithEvents cmb As LogicalCombo
    Private WithEvents lblDeroga As LogicalLabel

End Class
