<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHOME_Servizio_T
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CtrLeZone_Servizio_T1 = New Termolog.ctrLeZone_Servizio_T()
        Me.SuspendLayout()
        '
        'CtrLeZone_Servizio_T1
        '
        Me.CtrLeZone_Servizio_T1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrLeZone_Servizio_T1.Location = New System.Drawing.Point(0, 0)
        Me.CtrLeZone_Servizio_T1.Name = "CtrLeZone_Servizio_T1"
        Me.CtrLeZone_Servizio_T1.Size = New System.Drawing.Size(636, 372)
        Me.CtrLeZone_Servizio_T1.TabIndex = 0
        '
        'ctrHOME_Servizio_T
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtrLeZone_Servizio_T1)
        Me.Name = "ctrHOME_Servizio_T"
        Me.Size = New System.Drawing.Size(636, 372)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrLeZone_Servizio_T1 As Termolog.ctrLeZone_Servizio_T
End Class
