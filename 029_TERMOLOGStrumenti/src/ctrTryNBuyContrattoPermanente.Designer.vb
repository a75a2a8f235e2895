<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyContrattoPermanente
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
    'Non modificarla mai nella finestra di modifica del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tblRate = New System.Windows.Forms.TableLayoutPanel()
        Me.chkUnico = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkRate = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblRate = New DevComponents.DotNetBar.LabelX()
        Me.lblUnico = New DevComponents.DotNetBar.LabelX()
        Me.lblAbbonamento = New DevComponents.DotNetBar.LabelX()
        Me.lblCondizioni = New DevComponents.DotNetBar.LabelX()
        Me.chkContratto = New TERMOLOG.Strumenti.ctrTryNBuyCheckContratto()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProva = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblMain.SuspendLayout()
        Me.tblRate.SuspendLayout()
        Me.tblBottoni.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.Controls.Add(Me.tblRate, 1, 3)
        Me.tblMain.Controls.Add(Me.lblAbbonamento, 1, 4)
        Me.tblMain.Controls.Add(Me.lblCondizioni, 1, 2)
        Me.tblMain.Controls.Add(Me.chkContratto, 1, 5)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 6
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(503, 404)
        Me.tblMain.TabIndex = 0
        '
        'tblRate
        '
        Me.tblRate.AutoSize = True
        Me.tblRate.ColumnCount = 2
        Me.tblRate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblRate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblRate.Controls.Add(Me.chkUnico, 0, 1)
        Me.tblRate.Controls.Add(Me.chkRate, 0, 0)
        Me.tblRate.Controls.Add(Me.lblRate, 1, 0)
        Me.tblRate.Controls.Add(Me.lblUnico, 1, 1)
        Me.tblRate.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblRate.Location = New System.Drawing.Point(10, 118)
        Me.tblRate.Margin = New System.Windows.Forms.Padding(0)
        Me.tblRate.Name = "tblRate"
        Me.tblRate.RowCount = 2
        Me.tblRate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblRate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblRate.Size = New System.Drawing.Size(483, 102)
        Me.tblRate.TabIndex = 39
        '
        'chkUnico
        '
        '
        '
        '
        Me.chkUnico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUnico.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkUnico.CheckSignSize = New System.Drawing.Size(15, 15)
        '
        '
        '
        Me.chkUnico.FocusCuesEnabled = False
        Me.chkUnico.Location = New System.Drawing.Point(7, 58)
        Me.chkUnico.Margin = New System.Windows.Forms.Padding(7)
        Me.chkUnico.Name = "chkUnico"
        Me.chkUnico.Size = New System.Drawing.Size(18, 18)
        Me.chkUnico.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows10
        Me.chkUnico.TabIndex = 31
        '
        'chkRate
        '
        '
        '
        '
        Me.chkRate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkRate.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkRate.CheckSignSize = New System.Drawing.Size(15, 15)
        '
        '
        '
        Me.chkRate.FocusCuesEnabled = False
        Me.chkRate.Location = New System.Drawing.Point(7, 7)
        Me.chkRate.Margin = New System.Windows.Forms.Padding(7)
        Me.chkRate.Name = "chkRate"
        Me.chkRate.Size = New System.Drawing.Size(18, 18)
        Me.chkRate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows10
        Me.chkRate.TabIndex = 30
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        '
        '
        '
        Me.lblRate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRate.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRate.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRate.ForeColor = System.Drawing.Color.Black
        Me.lblRate.Location = New System.Drawing.Point(32, 3)
        Me.lblRate.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(362, 48)
        Me.lblRate.TabIndex = 39
        Me.lblRate.Text = "Dichiaro di aver preso visione e di accettare <a>i termini <br/> e le condizioni<" &
    "/a> generali di contratto"
        Me.lblRate.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblUnico
        '
        Me.lblUnico.AutoSize = True
        '
        '
        '
        Me.lblUnico.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUnico.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUnico.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblUnico.ForeColor = System.Drawing.Color.Black
        Me.lblUnico.Location = New System.Drawing.Point(32, 54)
        Me.lblUnico.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.lblUnico.Name = "lblUnico"
        Me.lblUnico.Size = New System.Drawing.Size(415, 48)
        Me.lblUnico.TabIndex = 40
        Me.lblUnico.Text = "Dichiaro di aver letto, esaminato e approvato esplicitamente <br/>le <a>clausole d" &
    "el contratto</a>"
        Me.lblUnico.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblAbbonamento
        '
        Me.lblAbbonamento.AutoSize = True
        '
        '
        '
        Me.lblAbbonamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAbbonamento.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAbbonamento.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblAbbonamento.ForeColor = System.Drawing.Color.Black
        Me.lblAbbonamento.Location = New System.Drawing.Point(13, 223)
        Me.lblAbbonamento.Name = "lblAbbonamento"
        Me.lblAbbonamento.PaddingLeft = 10
        Me.lblAbbonamento.Size = New System.Drawing.Size(460, 70)
        Me.lblAbbonamento.TabIndex = 38
        Me.lblAbbonamento.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblAbbonamento.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'lblCondizioni
        '
        Me.lblCondizioni.AutoSize = True
        '
        '
        '
        Me.lblCondizioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCondizioni.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCondizioni.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCondizioni.ForeColor = System.Drawing.Color.Black
        Me.lblCondizioni.Location = New System.Drawing.Point(13, 45)
        Me.lblCondizioni.Name = "lblCondizioni"
        Me.lblCondizioni.PaddingLeft = 10
        Me.lblCondizioni.Size = New System.Drawing.Size(460, 70)
        Me.lblCondizioni.TabIndex = 37
        Me.lblCondizioni.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblCondizioni.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'chkContratto
        '
        Me.chkContratto.AutoSize = True
        Me.chkContratto.BackColor = System.Drawing.Color.White
        Me.chkContratto.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkContratto.Location = New System.Drawing.Point(10, 270)
        Me.chkContratto.Margin = New System.Windows.Forms.Padding(0)
        Me.chkContratto.Name = "chkContratto"
        Me.chkContratto.Size = New System.Drawing.Size(483, 134)
        Me.chkContratto.TabIndex = 27
        '
        'lblTitolo
        '
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblTitolo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.lblTitolo.Location = New System.Drawing.Point(13, 18)
        Me.lblTitolo.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(477, 21)
        Me.lblTitolo.TabIndex = 26
        Me.lblTitolo.Text = "SCEGLI ORA IL TUO PIANO"
        '
        'tblBottoni
        '
        Me.tblBottoni.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblBottoni.ColumnCount = 3
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblBottoni.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Controls.Add(Me.btnProva, 1, 1)
        Me.tblBottoni.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblBottoni.Location = New System.Drawing.Point(0, 404)
        Me.tblBottoni.Margin = New System.Windows.Forms.Padding(0)
        Me.tblBottoni.Name = "tblBottoni"
        Me.tblBottoni.RowCount = 3
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBottoni.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBottoni.Size = New System.Drawing.Size(503, 76)
        Me.tblBottoni.TabIndex = 3
        '
        'btnProva
        '
        Me.btnProva.AutoSize = True
        Me.btnProva.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnProva.Location = New System.Drawing.Point(155, 6)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 64)
        Me.btnProva.TabIndex = 2
        '
        'ctrTryNBuyContrattoPermanente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblBottoni)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrTryNBuyContrattoPermanente"
        Me.Size = New System.Drawing.Size(503, 480)
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblRate.ResumeLayout(False)
        Me.tblRate.PerformLayout()
        Me.tblBottoni.ResumeLayout(False)
        Me.tblBottoni.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblMain As TableLayoutPanel
    Private WithEvents tblBottoni As TableLayoutPanel
    Private WithEvents btnProva As buttonTryNBuy
    Private WithEvents lblTitolo As Label
    Private WithEvents chkContratto As ctrTryNBuyCheckContratto
    Private WithEvents lblCondizioni As DevComponents.DotNetBar.LabelX
    Private WithEvents lblAbbonamento As DevComponents.DotNetBar.LabelX
    Private WithEvents tblRate As TableLayoutPanel
    Private WithEvents chkUnico As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkRate As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents lblRate As DevComponents.DotNetBar.LabelX
    Private WithEvents lblUnico As DevComponents.DotNetBar.LabelX
End Class
