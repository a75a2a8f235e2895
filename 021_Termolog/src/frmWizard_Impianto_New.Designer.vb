<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard_Impianto_New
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard_Impianto_New))
        Me.CtrImpianto_Wizard1 = New Termolog.ctrImpianto_Wizard()
        Me.TipVMC = New RensaTra.Controlli.LogicalTipBox(Me.components)
        CType(Me.TipVMC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CtrImpianto_Wizard1
        '
        Me.CtrImpianto_Wizard1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrImpianto_Wizard1, "CtrImpianto_Wizard1")
        Me.CtrImpianto_Wizard1.Name = "CtrImpianto_Wizard1"
        Me.CtrImpianto_Wizard1.NonEliminareInterventi = False
        Me.CtrImpianto_Wizard1.NoOpzioni = False
        '
        'TipVMC
        '
        Me.TipVMC.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TipVMC, "TipVMC")
        Me.TipVMC.Name = "TipVMC"
        Me.TipVMC.TabStop = False
        '
        'frmWizard_Impianto_New
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TipVMC)
        Me.Controls.Add(Me.CtrImpianto_Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard_Impianto_New"
        CType(Me.TipVMC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CtrImpianto_Wizard1 As Termolog.ctrImpianto_Wizard
    Friend WithEvents TipVMC As RensaTra.Controlli.LogicalTipBox
End Class
