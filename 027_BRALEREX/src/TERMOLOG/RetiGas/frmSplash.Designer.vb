Namespace TERMOLOG.RetiGas
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class frmSplash
    Inherits System.Windows.Forms.Form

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
        Me.lblNomeModulo = New System.Windows.Forms.Label()
        Me.PicOrologio = New System.Windows.Forms.PictureBox()
        Me.lblModulo = New System.Windows.Forms.Label()
        CType(Me.PicOrologio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNomeModulo
        '
        Me.lblNomeModulo.AutoSize = True
        Me.lblNomeModulo.ForeColor = System.Drawing.Color.Black
        Me.lblNomeModulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomeModulo.Location = New System.Drawing.Point(233, 154)
        Me.lblNomeModulo.Name = "lblNomeModulo"
        Me.lblNomeModulo.Size = New System.Drawing.Size(42, 13)
        Me.lblNomeModulo.TabIndex = 24
        Me.lblNomeModulo.Text = "Modulo"
        '
        'PicOrologio
        '
        Me.PicOrologio.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PicOrologio.Location = New System.Drawing.Point(290, 224)
        Me.PicOrologio.Name = "PicOrologio"
        Me.PicOrologio.Size = New System.Drawing.Size(30, 30)
        Me.PicOrologio.TabIndex = 23
        Me.PicOrologio.TabStop = False
        '
        'lblModulo
        '
        Me.lblModulo.AutoSize = True
        Me.lblModulo.ForeColor = System.Drawing.Color.Black
        Me.lblModulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModulo.Location = New System.Drawing.Point(109, 145)
        Me.lblModulo.Name = "lblModulo"
        Me.lblModulo.Size = New System.Drawing.Size(42, 13)
        Me.lblModulo.TabIndex = 20
        Me.lblModulo.Text = "Modulo"
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 288)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNomeModulo)
        Me.Controls.Add(Me.PicOrologio)
        Me.Controls.Add(Me.lblModulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Red
        CType(Me.PicOrologio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblNomeModulo As System.Windows.Forms.Label
    Private WithEvents PicOrologio As System.Windows.Forms.PictureBox
    Private WithEvents lblModulo As System.Windows.Forms.Label
End Class
End Namespace
