<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMotoreOrario_Zone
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
        Me.CtrSchedulingZone1 = New TERMOLOG.Archivi.ctrSchedulingZone()
        Me.SuspendLayout()
        '
        'CtrSchedulingZone1
        '
        Me.CtrSchedulingZone1.BackColor = System.Drawing.Color.White
        Me.CtrSchedulingZone1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrSchedulingZone1.Location = New System.Drawing.Point(0, 0)
        Me.CtrSchedulingZone1.Name = "CtrSchedulingZone1"
        Me.CtrSchedulingZone1.Size = New System.Drawing.Size(1132, 659)
        Me.CtrSchedulingZone1.TabIndex = 1
        '
        'frmMotoreOrario_Zone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1132, 659)
        Me.Controls.Add(Me.CtrSchedulingZone1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MinimizeBox = False
        Me.Name = "frmMotoreOrario_Zone"
        Me.Text = "Profili d'uso delle zone climatizzate"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrSchedulingZone1 As TERMOLOG.Archivi.ctrSchedulingZone
End Class
