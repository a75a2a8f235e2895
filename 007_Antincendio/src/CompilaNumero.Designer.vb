<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaNumero
#Region " Codice generato da Progettazione Windows Form "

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
        Me.components = New System.ComponentModel.Container
        Me.tbl = New System.Windows.Forms.TableLayoutPanel
        Me.pnlNumero = New System.Windows.Forms.Panel
        Me.lblUM = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtNumero = New LOGICAL_ControlliBase.Controlli.LogicalTextBox
        Me.lblDeroga = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.lblTesto = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.tbl.SuspendLayout()
        Me.pnlNumero.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbl
        '
        Me.tbl.AutoSize = True
        Me.tbl.ColumnCount = 2
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tbl.Controls.Add(Me.pnlNumero, 1, 0)
        Me.tbl.Controls.Add(Me.lblDeroga, 1, 1)
        Me.tbl.Controls.Add(Me.lblTesto, 0, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 2
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tbl.Size = New System.Drawing.Size(562, 54)
        Me.tbl.TabIndex = 0
        '
        'pnlNumero
        '
        Me.pnlNumero.AutoSize = True
        Me.pnlNumero.Controls.Add(Me.lblUM)
        Me.pnlNumero.Controls.Add(Me.txtNumero)
        Me.pnlNumero.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNumero.Location = New System.Drawing.Point(252, 0)
        Me.pnlNumero.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNumero.Name = "pnlNumero"
        Me.pnlNumero.Size = New System.Drawing.Size(310, 25)
        Me.pnlNumero.TabIndex = 1
        '
        'lblUM
        '
        Me.lblUM.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUM.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUM.Location = New System.Drawing.Point(140, 0)
        Me.lblUM.Margin = New System.Windows.Forms.Padding(0)
        Me.lblUM.Name = "lblUM"
        Me.lblUM.Size = New System.Drawing.Size(170, 25)
        Me.lblUM.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblUM.TabIndex = 1
        Me.lblUM.Text = "UM"
        '
        'txtNumero
        '
        Me.txtNumero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtNumero.Border.Class = "TextBoxBorder"
        Me.txtNumero.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtNumero.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtNumero.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNumero.Location = New System.Drawing.Point(0, 0)
        Me.txtNumero.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.PreventEnterBeep = True
        Me.txtNumero.Size = New System.Drawing.Size(100, 21)
        Me.txtNumero.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Numerico
        Me.txtNumero.TabIndex = 0
        Me.txtNumero.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.NessunArrotondamento
        Me.txtNumero.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.Numerico
        Me.txtNumero.ValoreMaxValidazione = CType(0, Double)
        Me.txtNumero.ValoreMinValidazione = CType(0, Double)
        Me.txtNumero.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'lblDeroga
        '
        Me.lblDeroga.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDeroga.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDeroga.Location = New System.Drawing.Point(252, 25)
        Me.lblDeroga.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDeroga.Name = "lblDeroga"
        Me.lblDeroga.Size = New System.Drawing.Size(310, 29)
        Me.lblDeroga.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblDeroga.TabIndex = 2
        Me.lblDeroga.Text = "Deroga"
        Me.lblDeroga.Visible = False
        DirectCast(Me.lblDeroga, DevComponents.DotNetBar.LabelX).WordWrap = True
        '
        'lblTesto
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.tbl.SetRowSpan(Me.lblTesto, 2)
        Me.lblTesto.Size = New System.Drawing.Size(252, 29)
        Me.lblTesto.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.lblTesto.TabIndex = 0
        Me.lblTesto.Text = "Nome"
        DirectCast(Me.lblTesto, DevComponents.DotNetBar.LabelX).WordWrap = True
        '
        'CompilaNumero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CompilaNumero"
        Me.Size = New System.Drawing.Size(562, 73)
        Me.tbl.ResumeLayout(False)
        Me.tbl.PerformLayout()
        Me.pnlNumero.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Private WithEvents tbl As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblTesto As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtNumero As LOGICAL_ControlliBase.Controlli.LogicalTextBox
    Private WithEvents lblDeroga As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents pnlNumero As System.Windows.Forms.Panel
    Private WithEvents lblUM As LOGICAL_ControlliBase.Controlli.LogicalLabel
End Class
