<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNovitaAutoupdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNovitaAutoupdate))
        Me.CtrNovitaAutoupdate1 = New TERMOLOG.Strumenti.ctrNovitaAutoupdate()
        Me.SuspendLayout()
        '
        'CtrNovitaAutoupdate1
        '
        resources.ApplyResources(Me.CtrNovitaAutoupdate1, "CtrNovitaAutoupdate1")
        Me.CtrNovitaAutoupdate1.BackColor = System.Drawing.Color.White
        Me.CtrNovitaAutoupdate1.Name = "CtrNovitaAutoupdate1"
        Me.CtrNovitaAutoupdate1.Pacchetto = Nothing
        '
        'frmNovitaAutoupdate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CtrNovitaAutoupdate1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNovitaAutoupdate"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrNovitaAutoupdate1 As TERMOLOG.Strumenti.ctrNovitaAutoupdate
End Class
