<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHOME_ImpiantoC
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
        Me.CtrLeZone1 = New Termolog.ctrLeZone_Servizio_C()
        Me.SuspendLayout()
        '
        'CtrLeZone1
        '
        Me.CtrLeZone1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CtrLeZone1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrLeZone1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtrLeZone1.Location = New System.Drawing.Point(0, 0)
        Me.CtrLeZone1.Name = "CtrLeZone1"
        Me.CtrLeZone1.Size = New System.Drawing.Size(812, 407)
        Me.CtrLeZone1.TabIndex = 0
        Me.CtrLeZone1.Visible = False
        '
        'ctrHOME_ImpiantoC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtrLeZone1)
        Me.Name = "ctrHOME_ImpiantoC"
        Me.Size = New System.Drawing.Size(812, 407)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrLeZone1 As ctrLeZone_Servizio_C
End Class
