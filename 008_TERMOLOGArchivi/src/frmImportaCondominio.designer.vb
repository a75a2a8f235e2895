<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaCondominio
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
        Me.CtrCondominioImporta1 = New TERMOLOG.Archivi.ctrCondominioImporta()
        Me.SuspendLayout()
        '
        'CtrCondominioImporta1
        '
        Me.CtrCondominioImporta1.BackColor = System.Drawing.Color.White
        Me.CtrCondominioImporta1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtrCondominioImporta1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.CtrCondominioImporta1.Location = New System.Drawing.Point(0, 0)
        Me.CtrCondominioImporta1.Modificato = False
        Me.CtrCondominioImporta1.Name = "CtrCondominioImporta1"
        Me.CtrCondominioImporta1.NomeFile = Nothing
        Me.CtrCondominioImporta1.Size = New System.Drawing.Size(800, 530)
        Me.CtrCondominioImporta1.TabIndex = 0
        '
        'frmImportaCondominio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 530)
        Me.Controls.Add(Me.CtrCondominioImporta1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaCondominio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importa un condominio"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtrCondominioImporta1 As ctrCondominioImporta
End Class
