Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCIC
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
        Me.CtrCIC1 = New TERMOLOG.Solare.ctrCIC()
        Me.SuspendLayout()
        '
        'CtrCIC1
        '
        Me.CtrCIC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrCIC1.Location = New System.Drawing.Point(0, 0)
        Me.CtrCIC1.Name = "CtrCIC1"
        Me.CtrCIC1.Size = New System.Drawing.Size(800, 484)
        Me.CtrCIC1.TabIndex = 1
        Me.CtrCIC1.TotalePreventivo = 0.0R
        '
        'frmCIC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 484)
        Me.Controls.Add(Me.CtrCIC1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCIC"
        Me.Text = "Computi in Cloud"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrCIC1 As ctrCIC
End Class
End Namespace
