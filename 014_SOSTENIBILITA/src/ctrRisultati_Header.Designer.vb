<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRisultati_Header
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
        Me.PanelTitolo = New System.Windows.Forms.Panel()
        Me.btnChiudi = New DevComponents.DotNetBar.Controls.SymbolBox()
        Me.lblTitolo = New DevComponents.DotNetBar.LabelX()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.PanelTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTitolo
        '
        Me.PanelTitolo.AutoSize = True
        Me.PanelTitolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.PanelTitolo.Controls.Add(Me.btnChiudi)
        Me.PanelTitolo.Controls.Add(Me.lblTitolo)
        Me.PanelTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTitolo.Location = New System.Drawing.Point(0, 1)
        Me.PanelTitolo.Name = "PanelTitolo"
        Me.PanelTitolo.Size = New System.Drawing.Size(447, 28)
        Me.PanelTitolo.TabIndex = 40
        '
        'btnChiudi
        '
        Me.btnChiudi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiudi.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnChiudi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChiudi.Location = New System.Drawing.Point(0, 0)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(40, 28)
        Me.btnChiudi.Symbol = "58830"
        Me.btnChiudi.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnChiudi.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnChiudi.SymbolSize = 14.0!
        Me.btnChiudi.TabIndex = 27
        Me.btnChiudi.Text = "SymbolBox2"
        Me.btnChiudi.Visible = False
        '
        'lblTitolo
        '
        Me.lblTitolo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTitolo.AutoSize = True
        Me.lblTitolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblTitolo.FontBold = True
        Me.lblTitolo.Location = New System.Drawing.Point(199, 5)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(48, 20)
        Me.lblTitolo.TabIndex = 25
        Me.lblTitolo.Text = "Header"
        '
        'Line1
        '
        Me.Line1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Line1.ForeColor = System.Drawing.Color.Silver
        Me.Line1.Location = New System.Drawing.Point(0, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(447, 1)
        Me.Line1.TabIndex = 41
        Me.Line1.Text = "Line1"
        '
        'ctrRisultati_Header
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelTitolo)
        Me.Controls.Add(Me.Line1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrRisultati_Header"
        Me.Size = New System.Drawing.Size(447, 30)
        Me.PanelTitolo.ResumeLayout(False)
        Me.PanelTitolo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents btnChiudi As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents lblTitolo As DevComponents.DotNetBar.LabelX
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
End Class
