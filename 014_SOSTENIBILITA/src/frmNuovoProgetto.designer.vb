<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuovoProgetto
    Inherits System.Windows.Forms.Form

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
        Me.CtrNuovoProgetto1 = New SOSTENIBILITA.ctrNuovoProgetto
        Me.SuspendLayout()
        '
        'CtrNuovoProgetto1
        '
        Me.CtrNuovoProgetto1.BackColor = System.Drawing.Color.White
        Me.CtrNuovoProgetto1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CtrNuovoProgetto1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrNuovoProgetto1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNuovoProgetto1.Location = New System.Drawing.Point(0, 0)
        Me.CtrNuovoProgetto1.Name = "CtrNuovoProgetto1"
        Me.CtrNuovoProgetto1.Size = New System.Drawing.Size(1053, 516)
        Me.CtrNuovoProgetto1.TabIndex = 0
        '
        'frmNuovoProgetto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1053, 516)
        Me.Controls.Add(Me.CtrNuovoProgetto1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNuovoProgetto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmNuovoProgetto"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrNuovoProgetto1 As SOSTENIBILITA.ctrNuovoProgetto
End Class
