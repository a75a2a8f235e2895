<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_DettagliERaccomandazioni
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
        Me.btnRaccomanda = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.btnDettagli = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.PanelDettagliRaccomandazioni = New System.Windows.Forms.Panel()
        Me.PanelDettagliRaccomandazioni.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRaccomanda
        '
        Me.btnRaccomanda.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnRaccomanda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRaccomanda.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRaccomanda.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnRaccomanda.Location = New System.Drawing.Point(439, 0)
        Me.btnRaccomanda.Name = "btnRaccomanda"
        Me.btnRaccomanda.Size = New System.Drawing.Size(27, 25)
        Me.btnRaccomanda.Symbol = "59527"
        Me.btnRaccomanda.SymbolColor = System.Drawing.Color.Gray
        Me.btnRaccomanda.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnRaccomanda.SymbolSize = 16.0!
        Me.btnRaccomanda.TabIndex = 29
        Me.btnRaccomanda.Text = "SymbolBox1"
        '
        'btnDettagli
        '
        Me.btnDettagli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnDettagli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDettagli.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDettagli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.btnDettagli.Location = New System.Drawing.Point(466, 0)
        Me.btnDettagli.Name = "btnDettagli"
        Me.btnDettagli.Size = New System.Drawing.Size(27, 25)
        Me.btnDettagli.Symbol = "58409"
        Me.btnDettagli.SymbolColor = System.Drawing.Color.Gray
        Me.btnDettagli.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnDettagli.SymbolSize = 16.0!
        Me.btnDettagli.TabIndex = 28
        Me.btnDettagli.Text = "SymbolBox2"
        '
        'PanelDettagliRaccomandazioni
        '
        Me.PanelDettagliRaccomandazioni.Controls.Add(Me.btnRaccomanda)
        Me.PanelDettagliRaccomandazioni.Controls.Add(Me.btnDettagli)
        Me.PanelDettagliRaccomandazioni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDettagliRaccomandazioni.Location = New System.Drawing.Point(0, 0)
        Me.PanelDettagliRaccomandazioni.Name = "PanelDettagliRaccomandazioni"
        Me.PanelDettagliRaccomandazioni.Size = New System.Drawing.Size(493, 25)
        Me.PanelDettagliRaccomandazioni.TabIndex = 36
        '
        'ctrRisultati_DettagliERaccomandazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDettagliRaccomandazioni)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_DettagliERaccomandazioni"
        Me.Size = New System.Drawing.Size(493, 25)
        Me.PanelDettagliRaccomandazioni.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnRaccomanda As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnDettagli As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents PanelDettagliRaccomandazioni As System.Windows.Forms.Panel
End Class
