<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrStep
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.lblSottoStep = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblStep
        '
        Me.lblStep.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblStep.AutoSize = True
        Me.lblStep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblStep.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblStep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(46, Byte), Integer))
        Me.lblStep.Location = New System.Drawing.Point(37, 45)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(62, 19)
        Me.lblStep.TabIndex = 0
        Me.lblStep.Text = "Risultati"
        '
        'lblSottoStep
        '
        Me.lblSottoStep.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSottoStep.AutoSize = True
        Me.lblSottoStep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSottoStep.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSottoStep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(86, Byte), Integer), CType(CType(107, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.lblSottoStep.Location = New System.Drawing.Point(38, 67)
        Me.lblSottoStep.Name = "lblSottoStep"
        Me.lblSottoStep.Size = New System.Drawing.Size(41, 15)
        Me.lblSottoStep.TabIndex = 0
        Me.lblSottoStep.Text = "Label1"
        '
        'ctrStep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblSottoStep)
        Me.Controls.Add(Me.lblStep)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrStep"
        Me.Size = New System.Drawing.Size(136, 85)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStep As Label
    Friend WithEvents lblSottoStep As Label
End Class
