<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrDomandeComputo
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PanelDomande = New System.Windows.Forms.Panel()
        Me.SuspendLayout
        '
        'PanelDomande
        '
        Me.PanelDomande.AutoScroll = true
        Me.PanelDomande.AutoSize = true
        Me.PanelDomande.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDomande.Font = New System.Drawing.Font("Segoe UI", 10!)
        Me.PanelDomande.Location = New System.Drawing.Point(0, 0)
        Me.PanelDomande.Name = "PanelDomande"
        Me.PanelDomande.Size = New System.Drawing.Size(761, 427)
        Me.PanelDomande.TabIndex = 0
        '
        'ctrDomandeComputo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = true
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelDomande)
        Me.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.Name = "ctrDomandeComputo"
        Me.Size = New System.Drawing.Size(761, 427)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents PanelDomande As Panel
End Class
