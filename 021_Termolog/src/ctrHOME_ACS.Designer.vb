<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrHOME_ACS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrHOME_ACS))
        Me.CtrLeZone_Servizio_W1 = New ctrLeZone_Servizio_W()
        Me.SuspendLayout()
        '
        'CtrLeZone_Servizio_W1
        '
        Me.CtrLeZone_Servizio_W1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrLeZone_Servizio_W1, "CtrLeZone_Servizio_W1")
        Me.CtrLeZone_Servizio_W1.Name = "CtrLeZone_Servizio_W1"
        '
        'ctrHOME_ACS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtrLeZone_Servizio_W1)
        Me.Name = "ctrHOME_ACS"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CtrLeZone_Servizio_W1 As ctrLeZone_Servizio_W
End Class
