<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrOpaca_Verifica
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
        Me.PicTrasmittanza = New System.Windows.Forms.PictureBox()
        CType(Me.PicTrasmittanza, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicTrasmittanza
        '
        Me.PicTrasmittanza.BackColor = System.Drawing.Color.White
        Me.PicTrasmittanza.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicTrasmittanza.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicTrasmittanza.Location = New System.Drawing.Point(0, 0)
        Me.PicTrasmittanza.Name = "PicTrasmittanza"
        Me.PicTrasmittanza.Size = New System.Drawing.Size(757, 327)
        Me.PicTrasmittanza.TabIndex = 26
        Me.PicTrasmittanza.TabStop = False
        '
        'ctrOpaca_Verifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PicTrasmittanza)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrOpaca_Verifica"
        Me.Size = New System.Drawing.Size(757, 327)
        CType(Me.PicTrasmittanza, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PicTrasmittanza As PictureBox
End Class
