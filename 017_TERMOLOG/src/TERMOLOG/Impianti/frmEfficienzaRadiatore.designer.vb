Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEfficienzaRadiatore
    Inherits RensaTra.LogicalForm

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrEfficienzaRadiatori1 = New TERMOLOG.Impianti.ctrEfficienzaRadiatori()
        Me.SuspendLayout()
        '
        'CtrEfficienzaRadiatori1
        '
        Me.CtrEfficienzaRadiatori1.BackColor = System.Drawing.Color.White
        Me.CtrEfficienzaRadiatori1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrEfficienzaRadiatori1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrEfficienzaRadiatori1.Location = New System.Drawing.Point(10, 10)
        Me.CtrEfficienzaRadiatori1.Name = "CtrEfficienzaRadiatori1"
        Me.CtrEfficienzaRadiatori1.Size = New System.Drawing.Size(750, 505)
        Me.CtrEfficienzaRadiatori1.TabIndex = 0
        '
        'frmEfficienzaRadiatore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(770, 525)
        Me.Controls.Add(Me.CtrEfficienzaRadiatori1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEfficienzaRadiatore"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "Efficienza radiatore"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrEfficienzaRadiatori1 As TERMOLOG.Impianti.ctrEfficienzaRadiatori
End Class
End Namespace
