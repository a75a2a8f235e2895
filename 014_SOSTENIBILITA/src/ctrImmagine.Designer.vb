<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrImmagine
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtrNoSelezione1 = New ctrNoSelezione()
        Me.CtrImmagine1 = New TERMOLOG.Archivi.ctrImmagine()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(23, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Immagine"
        '
        'CtrNoSelezione1
        '
        Me.CtrNoSelezione1.BackColor = System.Drawing.Color.SteelBlue
        Me.CtrNoSelezione1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrNoSelezione1.Location = New System.Drawing.Point(228, 234)
        Me.CtrNoSelezione1.Name = "CtrNoSelezione1"
        Me.CtrNoSelezione1.Size = New System.Drawing.Size(119, 96)
        Me.CtrNoSelezione1.TabIndex = 15
        Me.CtrNoSelezione1.Visible = False
        '
        'CtrImmagine1
        '
        Me.CtrImmagine1.CartellaImmagine = Nothing
        Me.CtrImmagine1.Location = New System.Drawing.Point(26, 47)
        Me.CtrImmagine1.Modificato = False
        Me.CtrImmagine1.Name = "CtrImmagine1"
        Me.CtrImmagine1.NoBorder = False
        Me.CtrImmagine1.NomeImmagine = Nothing
        Me.CtrImmagine1.Size = New System.Drawing.Size(304, 264)
        Me.CtrImmagine1.TabIndex = 17
        '
        'ctrImmagine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrImmagine1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CtrNoSelezione1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "ctrImmagine"
        Me.Size = New System.Drawing.Size(520, 458)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrNoSelezione1 As ctrNoSelezione
    Friend WithEvents CtrImmagine1 As TERMOLOG.Archivi.ctrImmagine
End Class
