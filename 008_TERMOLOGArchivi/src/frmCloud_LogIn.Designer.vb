<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloud_LogIn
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloud_LogIn))
        Me.CtrLogIn1 = New TERMOLOG.Archivi.ctrLogIn()
        Me.SuspendLayout()
        '
        'CtrLogIn1
        '
        resources.ApplyResources(Me.CtrLogIn1, "CtrLogIn1")
        Me.CtrLogIn1.BackColor = System.Drawing.Color.White
        Me.CtrLogIn1.Name = "CtrLogIn1"
        '
        'frmCloud_LogIn
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CtrLogIn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloud_LogIn"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents CtrLogIn1 As TERMOLOG.Archivi.ctrLogIn
End Class
