<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHOME_Servizio_H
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
        Me.CtrLeZone_Servizio_H = New Termolog.ctrLeZone_Servizio_H()
        Me.SuspendLayout()
        '
        'CtrLeZone1
        '
        Me.CtrLeZone_Servizio_H.BackColor = System.Drawing.Color.White
        Me.CtrLeZone_Servizio_H.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrLeZone_Servizio_H.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrLeZone_Servizio_H.Location = New System.Drawing.Point(0, 0)
        Me.CtrLeZone_Servizio_H.Name = "CtrLeZone1"
        Me.CtrLeZone_Servizio_H.Size = New System.Drawing.Size(945, 616)
        Me.CtrLeZone_Servizio_H.TabIndex = 0
        Me.CtrLeZone_Servizio_H.Visible = False
        '
        'ctrHOME_Impianto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtrLeZone_Servizio_H)
        Me.Name = "ctrHOME_Impianto"
        Me.Size = New System.Drawing.Size(945, 616)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrLeZone_Servizio_H As Termolog.ctrLeZone_Servizio_H

End Class
