<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardImpianti_WizardCircuiti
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrWizardImpianti_Wizard1 = New ctrWizardImpianti_Wizard()
        Me.SuspendLayout()
        '
        'CtrWizardImpianti_Wizard1
        '
        Me.CtrWizardImpianti_Wizard1.BackColor = System.Drawing.Color.White
        Me.CtrWizardImpianti_Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrWizardImpianti_Wizard1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrWizardImpianti_Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.CtrWizardImpianti_Wizard1.Name = "CtrWizardImpianti_Wizard1"
        Me.CtrWizardImpianti_Wizard1.Size = New System.Drawing.Size(1039, 674)
        Me.CtrWizardImpianti_Wizard1.TabIndex = 0
        '
        'frmWizardImpianti_WizardCircuiti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderColor = System.Drawing.Color.Silver
        Me.BorderThickness = 1
        Me.ClientSize = New System.Drawing.Size(1039, 674)
        Me.Controls.Add(Me.CtrWizardImpianti_Wizard1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizardImpianti_WizardCircuiti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wizard degli impianti"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrWizardImpianti_Wizard1 As ctrWizardImpianti_Wizard
End Class
