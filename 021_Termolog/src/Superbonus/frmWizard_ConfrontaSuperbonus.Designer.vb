Namespace Superbonus
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_ConfrontaSuperbonus
    Inherits RensaTra.LogicalForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    ' Può essere modificata in Progettazione Windows Form.  
    ' Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrWizard_ConfrontaSuperbonus1 = New Termolog.Superbonus.ctrWizard_ConfrontaSuperbonus()
        Me.SuspendLayout()
        '
        'CtrWizard_ConfrontaSuperbonus1
        '
        Me.CtrWizard_ConfrontaSuperbonus1.BackColor = System.Drawing.Color.White
        Me.CtrWizard_ConfrontaSuperbonus1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizard_ConfrontaSuperbonus1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.CtrWizard_ConfrontaSuperbonus1.Location = New System.Drawing.Point(0, 0)
        Me.CtrWizard_ConfrontaSuperbonus1.Name = "CtrWizard_ConfrontaSuperbonus1"
        Me.CtrWizard_ConfrontaSuperbonus1.Size = New System.Drawing.Size(800, 450)
        Me.CtrWizard_ConfrontaSuperbonus1.TabIndex = 0
        '
        'frmWizard_ConfrontaSuperbonus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.CtrWizard_ConfrontaSuperbonus1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard_ConfrontaSuperbonus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wizard interventi superbonus 110%"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents CtrWizard_ConfrontaSuperbonus1 As ctrWizard_ConfrontaSuperbonus
End Class
End Namespace
