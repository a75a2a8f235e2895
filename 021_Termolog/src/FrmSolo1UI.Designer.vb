<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSolo1UI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSolo1UI))
        Me.Labelpresentazione = New System.Windows.Forms.Label()
        Me.ButtonSi = New System.Windows.Forms.Button()
        Me.Ctrcombo1 = New ctrcombo()
        Me.SuspendLayout()
        '
        'Labelpresentazione
        '
        resources.ApplyResources(Me.Labelpresentazione, "Labelpresentazione")
        Me.Labelpresentazione.Name = "Labelpresentazione"
        '
        'ButtonSi
        '
        resources.ApplyResources(Me.ButtonSi, "ButtonSi")
        Me.ButtonSi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ButtonSi.Name = "ButtonSi"
        Me.ButtonSi.UseVisualStyleBackColor = True
        '
        'Ctrcombo1
        '
        resources.ApplyResources(Me.Ctrcombo1, "Ctrcombo1")
        Me.Ctrcombo1.BackColor = System.Drawing.Color.White
        Me.Ctrcombo1.Name = "Ctrcombo1"
        '
        'FrmSolo1UI
        '
        Me.AcceptButton = Me.ButtonSi
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.ButtonSi)
        Me.Controls.Add(Me.Labelpresentazione)
        Me.Controls.Add(Me.Ctrcombo1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSolo1UI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Labelpresentazione As System.Windows.Forms.Label
    Friend WithEvents Ctrcombo1 As ctrcombo
    Friend WithEvents ButtonSi As System.Windows.Forms.Button
End Class
