<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreformCompensi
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
        Me.CtrPreformCompensi1 = New Termolog.ctrPreformCompensi()
        Me.SuspendLayout()
        '
        'CtrPreformCompensi1
        '
        Me.CtrPreformCompensi1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrPreformCompensi1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.CtrPreformCompensi1.Location = New System.Drawing.Point(0, 0)
        Me.CtrPreformCompensi1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtrPreformCompensi1.Name = "CtrPreformCompensi1"
        Me.CtrPreformCompensi1.Size = New System.Drawing.Size(497, 309)
        Me.CtrPreformCompensi1.TabIndex = 0
        '
        'frmPreformCompensi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 309)
        Me.Controls.Add(Me.CtrPreformCompensi1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(509, 345)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(509, 345)
        Me.Name = "frmPreformCompensi"
        Me.ShowMaximizeBox = False
        Me.ShowMinimizeBox = False
        Me.Text = "Calcolo compenso"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrPreformCompensi1 As ctrPreformCompensi
End Class
