<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_Strutture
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
        Me.CtrStrutture_Wizard1 = New Termolog.ctrStrutture_Wizard()
        Me.SuspendLayout()
        '
        'CtrStrutture_Wizard1
        '
        Me.CtrStrutture_Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrStrutture_Wizard1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CtrStrutture_Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.CtrStrutture_Wizard1.Margin = New System.Windows.Forms.Padding(0)
        Me.CtrStrutture_Wizard1.Name = "CtrStrutture_Wizard1"
        Me.CtrStrutture_Wizard1.Size = New System.Drawing.Size(1026, 661)
        Me.CtrStrutture_Wizard1.TabIndex = 0
        '
        'frmWizard_Strutture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1026, 661)
        Me.Controls.Add(Me.CtrStrutture_Wizard1)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard_Strutture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wizard delle strutture"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrStrutture_Wizard1 As ctrStrutture_Wizard
End Class
