<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrProgetto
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
        Me.btnPulsante = New DevComponents.DotNetBar.ButtonX()
        Me.PanelNome = New System.Windows.Forms.Panel()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.PanelNome.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPulsante
        '
        Me.btnPulsante.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPulsante.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnPulsante.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPulsante.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPulsante.FocusCuesEnabled = False
        Me.btnPulsante.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.btnPulsante.Image = My.Resources.Resources.demolizione_ricostruzione
        Me.btnPulsante.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnPulsante.Location = New System.Drawing.Point(1, 1)
        Me.btnPulsante.Name = "btnPulsante"
        Me.btnPulsante.ShowSubItems = False
        Me.btnPulsante.Size = New System.Drawing.Size(387, 229)
        Me.btnPulsante.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnPulsante.Symbol = ChrW(&HF114)
        Me.btnPulsante.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnPulsante.SymbolSize = 70.0!
        Me.btnPulsante.TabIndex = 3
        Me.btnPulsante.TextColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'PanelNome
        '
        Me.PanelNome.Controls.Add(Me.lblNome)
        Me.PanelNome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelNome.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNome.Location = New System.Drawing.Point(1, 230)
        Me.PanelNome.Name = "PanelNome"
        Me.PanelNome.Size = New System.Drawing.Size(387, 48)
        Me.PanelNome.TabIndex = 0
        '
        'lblNome
        '
        Me.lblNome.AutoEllipsis = True
        Me.lblNome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNome.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNome.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblNome.Location = New System.Drawing.Point(0, 0)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(387, 48)
        Me.lblNome.TabIndex = 0
        Me.lblNome.Text = "clicca qui"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctrProgetto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnPulsante)
        Me.Controls.Add(Me.PanelNome)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrProgetto"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(389, 279)
        Me.PanelNome.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnPulsante As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelNome As Panel
    Friend WithEvents lblNome As Label
End Class
