Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFotovoltaico_Schemi
    Inherits RensaTra.LogicalForm

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
        Me.CtrFotovoltaico_Schemi1 = New TERMOLOG.Solare.ctrFotovoltaico_Schemi()
        Me.SuspendLayout()
        '
        'CtrFotovoltaico_Schemi1
        '
        Me.CtrFotovoltaico_Schemi1.BackColor = System.Drawing.Color.White
        Me.CtrFotovoltaico_Schemi1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrFotovoltaico_Schemi1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrFotovoltaico_Schemi1.Location = New System.Drawing.Point(0, 0)
        Me.CtrFotovoltaico_Schemi1.Name = "CtrFotovoltaico_Schemi1"
        Me.CtrFotovoltaico_Schemi1.Size = New System.Drawing.Size(987, 584)
        Me.CtrFotovoltaico_Schemi1.TabIndex = 1
        '
        'frmFotovoltaico_Schemi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(987, 584)
        Me.Controls.Add(Me.CtrFotovoltaico_Schemi1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFotovoltaico_Schemi"
        Me.Text = "Schemi elettrici di impianto"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrFotovoltaico_Schemi1 As TERMOLOG.Solare.ctrFotovoltaico_Schemi
End Class
End Namespace
