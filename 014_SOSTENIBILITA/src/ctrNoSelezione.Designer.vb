<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrNoSelezione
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
        Me.lblNoSelezione = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblNoSelezione
        '
        Me.lblNoSelezione.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoSelezione.AutoSize = True
        Me.lblNoSelezione.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic)
        Me.lblNoSelezione.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.lblNoSelezione.Location = New System.Drawing.Point(60, 96)
        Me.lblNoSelezione.Name = "lblNoSelezione"
        Me.lblNoSelezione.Size = New System.Drawing.Size(217, 21)
        Me.lblNoSelezione.TabIndex = 0
        Me.lblNoSelezione.Text = "nessun elemento selezionato..."
        '
        'ctrNoSelezione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.lblNoSelezione)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrNoSelezione"
        Me.Size = New System.Drawing.Size(315, 211)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNoSelezione As System.Windows.Forms.Label
End Class
