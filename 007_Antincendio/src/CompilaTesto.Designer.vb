<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CompilaTesto
    Inherits CompilaBase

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
        Me.tbl = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTesto = New LOGICAL_ControlliBase.Controlli.LogicalLabel(Me.components)
        Me.txtTesto = New LOGICAL_ControlliBase.Controlli.LogicalTextBox()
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
        Me.tbl.Controls.Add(Me.lblTesto, 0, 0)
        Me.tbl.Controls.Add(Me.txtTesto, 1, 0)
        Me.tbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbl.Location = New System.Drawing.Point(0, 0)
        Me.tbl.Margin = New System.Windows.Forms.Padding(0)
        Me.tbl.Name = "tbl"
        Me.tbl.RowCount = 1
        Me.tbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbl.Size = New System.Drawing.Size(562, 42)
        Me.tbl.TabIndex = 0
        '
        'lblTesto
        '
        Me.lblTesto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTesto.Location = New System.Drawing.Point(0, 0)
        Me.lblTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTesto.Name = "lblTesto"
        Me.lblTesto.Size = New System.Drawing.Size(252, 29)
        Me.lblTesto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lblTesto.TabIndex = 0
        Me.lblTesto.Text = "Nome"
        Me.lblTesto.WordWrap = True
        '
        'txtTesto
        '
        Me.txtTesto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.txtTesto.Border.Class = "TextBoxBorder"
        Me.txtTesto.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTesto.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTesto.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtTesto.Location = New System.Drawing.Point(252, 0)
        Me.txtTesto.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTesto.Multiline = True
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.PreventEnterBeep = True
        Me.txtTesto.Size = New System.Drawing.Size(310, 42)
        Me.txtTesto.StileNumerico = LOGICAL_ControlliBase.Controlli.StileTestoNumerico.Nessuna
        Me.txtTesto.TabIndex = 1
        Me.txtTesto.TipoArrotondamento = LOGICAL_ControlliBase.Controlli.TipoArrotondamento.Nessuno
        Me.txtTesto.TipoInputTestuale = LOGICAL_ControlliBase.Controlli.TipoInputTesto.AllCaratteri
        Me.txtTesto.ValoreMaxValidazione = CType(0R, Double)
        Me.txtTesto.ValoreMinValidazione = CType(0R, Double)
        Me.txtTesto.WatermarkFont = New System.Drawing.Font("Tahoma", 8.25!)
        '
        'CompilaTesto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbl)
        Me.Name = "CompilaTesto"
        Me.Size = New System.Drawing.Size(562, 144)
        Me.tbl.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tbl As Windows.Forms.TableLayoutPanel
    Private WithEvents lblTesto As LOGICAL_ControlliBase.Controlli.LogicalLabel
    Private WithEvents txtTesto As LOGICAL_ControlliBase.Controlli.LogicalTextBox
End Class
