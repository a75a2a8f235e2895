Namespace TERMOLOG.Solare
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCondominio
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
        Me.CtrGestoreCondominio1 = New TERMOLOG.Archivi.ctrGestoreCondominioEnh()
        Me.SuspendLayout()
        '
        'CtrGestoreCondominio1
        '
        Me.CtrGestoreCondominio1.BackColor = System.Drawing.Color.White
        Me.CtrGestoreCondominio1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrGestoreCondominio1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrGestoreCondominio1.Location = New System.Drawing.Point(5, 5)
        Me.CtrGestoreCondominio1.Name = "CtrGestoreCondominio1"
        Me.CtrGestoreCondominio1.Size = New System.Drawing.Size(1017, 584)
        Me.CtrGestoreCondominio1.TabIndex = 0
        '
        'frmCondominio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1027, 594)
        Me.Controls.Add(Me.CtrGestoreCondominio1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCondominio"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Condominio"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrGestoreCondominio1 As TERMOLOG.Archivi.ctrGestoreCondominioEnh
End Class
End Namespace
