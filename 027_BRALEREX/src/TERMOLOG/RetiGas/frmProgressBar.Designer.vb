Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgressBar
    Inherits System.Windows.Forms.Form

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
        Me.prgBar = New System.Windows.Forms.ProgressBar
        Me.prgLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(12, 33)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(210, 19)
        Me.prgBar.TabIndex = 0
        Me.prgBar.UseWaitCursor = True
        Me.prgBar.Value = 50
        '
        'prgLabel
        '
        Me.prgLabel.Location = New System.Drawing.Point(12, 9)
        Me.prgLabel.Name = "prgLabel"
        Me.prgLabel.Size = New System.Drawing.Size(210, 21)
        Me.prgLabel.TabIndex = 1
        Me.prgLabel.Text = "Label1"
        Me.prgLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.prgLabel.UseWaitCursor = True
        '
        'frmProgressBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(234, 86)
        Me.Controls.Add(Me.prgLabel)
        Me.Controls.Add(Me.prgBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgressBar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProgressBar"
        Me.TopMost = True
        Me.UseWaitCursor = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents prgLabel As System.Windows.Forms.Label
End Class
End Namespace
