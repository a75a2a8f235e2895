<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrCalcola154591 = New UNI15459.ctrCalcola15459()
        Me.SuspendLayout()
        '
        'CtrCalcola154591
        '
        Me.CtrCalcola154591.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrCalcola154591.Location = New System.Drawing.Point(0, 0)
        Me.CtrCalcola154591.Name = "CtrCalcola154591"
        Me.CtrCalcola154591.Size = New System.Drawing.Size(1098, 573)
        Me.CtrCalcola154591.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1098, 573)
        Me.Controls.Add(Me.CtrCalcola154591)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UNI 15459"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrCalcola154591 As ctrCalcola15459
End Class
