<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTryNBuyPagamento
    Inherits UserControl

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
        Me.tblBottoni = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProva = New TERMOLOG.Strumenti.buttonTryNBuy()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDatiPagamento = New DevComponents.DotNetBar.LabelX()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.CtrIBAN = New TERMOLOG.Strumenti.ctrTryNBuyIBAN()
        Me.lblCondizioni = New DevComponents.DotNetBar.LabelX()
        Me.tblBottoni.SuspendLayout()
        Me.tblMain.SuspendLayout()
        Me.SuspendLayout()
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
        Me.btnProva.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.btnProva.Name = "btnProva"
        Me.btnProva.Size = New System.Drawing.Size(193, 64)
        Me.btnProva.TabIndex = 2
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 3
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.Controls.Add(Me.lblCondizioni, 1, 2)
        Me.tblMain.Controls.Add(Me.lblDatiPagamento, 1, 3)
        Me.tblMain.Controls.Add(Me.lblTitolo, 1, 1)
        Me.tblMain.Controls.Add(Me.CtrIBAN, 1, 4)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 5
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(503, 404)
        Me.tblMain.TabIndex = 4
        '
        'lblDatiPagamento
        '
        Me.lblDatiPagamento.AutoSize = True
        '
        '
        '
        Me.lblDatiPagamento.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblDatiPagamento.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDatiPagamento.Font = New System.Drawing.Font("Segoe UI Semilight", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblDatiPagamento.ForeColor = System.Drawing.Color.Black
        Me.lblDatiPagamento.Location = New System.Drawing.Point(13, 121)
        Me.lblDatiPagamento.Name = "lblDatiPagamento"
        Me.lblDatiPagamento.PaddingLeft = 10
        Me.lblDatiPagamento.Size = New System.Drawing.Size(460, 70)
        Me.lblDatiPagamento.TabIndex = 35
        Me.lblDatiPagamento.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblDatiPagamento.TextLineAlignment = System.Drawing.StringAlignment.Near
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
        Me.lblTitolo.TabIndex = 25
        Me.lblTitolo.Text = "Condizioni dell'attivazione della prova gratuita"
        '
        'CtrIBAN
        '
        Me.CtrIBAN.AutoSize = True
        Me.CtrIBAN.BackColor = System.Drawing.Color.White
        Me.CtrIBAN.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtrIBAN.Location = New System.Drawing.Point(10, 194)
        Me.CtrIBAN.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrIBAN.Name = "CtrIBAN"
        Me.CtrIBAN.Size = New System.Drawing.Size(483, 211)
        Me.CtrIBAN.TabIndex = 36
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
        Me.lblCondizioni.TabIndex = 38
        Me.lblCondizioni.Text = "<span width='20'>*</span><span width='450'><p>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include APE Smart, l’unico strumento per la certificazione rapida</p></span><br" &
    "/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblCondizioni.TextLineAlignment = System.Drawing.StringAlignment.Near
        '
        'ctrTryNBuyPagamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblBottoni)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctrTryNBuyPagamento"
        Me.Size = New System.Drawing.Size(503, 480)
        Me.tblBottoni.ResumeLayout(False)
        Me.tblBottoni.PerformLayout()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tblBottoni As TableLayoutPanel
    Private WithEvents btnProva As buttonTryNBuy
    Private WithEvents tblMain As TableLayoutPanel
    Private WithEvents lblDatiPagamento As DevComponents.DotNetBar.LabelX
    Private WithEvents lblTitolo As Label
    Private WithEvents CtrIBAN As ctrTryNBuyIBAN
    Private WithEvents lblCondizioni As DevComponents.DotNetBar.LabelX
End Class
