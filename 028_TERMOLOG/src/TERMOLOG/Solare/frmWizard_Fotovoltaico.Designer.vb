Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_Fotovoltaico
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

    'Richiesto da Progettazione form Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrWizardFotovoltaico1 = New TERMOLOG.Solare.ctrWizardFotovoltaico()
        Me.SuspendLayout()
        '
        'CtrWizardFotovoltaico1
        '
        Me.CtrWizardFotovoltaico1.BackColor = System.Drawing.Color.White
        Me.CtrWizardFotovoltaico1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizardFotovoltaico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardFotovoltaico1.Location = New System.Drawing.Point(0, 0)
        Me.CtrWizardFotovoltaico1.Name = "CtrWizardFotovoltaico1"
        Me.CtrWizardFotovoltaico1.Size = New System.Drawing.Size(861, 526)
        Me.CtrWizardFotovoltaico1.TabIndex = 0
        '
        'frmWizard_Fotovoltaico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(861, 526)
        Me.Controls.Add(Me.CtrWizardFotovoltaico1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard_Fotovoltaico"
        Me.Text = "Crea un impianto"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrWizardFotovoltaico1 As ctrWizardFotovoltaico
End Class
End Namespace
