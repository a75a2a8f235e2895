<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrNovitaAutoupdate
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
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnlNovità = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgressBar1.Location = New System.Drawing.Point(229, 207)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(270, 15)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 2
        '
        'pnlNovità
        '
        Me.pnlNovità.AutoScroll = True
        Me.pnlNovità.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNovità.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.pnlNovità.Location = New System.Drawing.Point(0, 0)
        Me.pnlNovità.Name = "pnlNovità"
        Me.pnlNovità.Size = New System.Drawing.Size(729, 429)
        Me.pnlNovità.TabIndex = 3
        '
        'ctrNovitaAutoupdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.pnlNovità)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrNovitaAutoupdate"
        Me.Size = New System.Drawing.Size(729, 429)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlNovità As System.Windows.Forms.Panel
    Private WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
