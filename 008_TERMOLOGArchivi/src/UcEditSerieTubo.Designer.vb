<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcEditSerieTubo
    Inherits RensaTra.SearchAndEdit.EditControlBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcEditSerieTubo))
        Me.txtNome = New RensaTra.Controlli.LogicalTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtNome
        '
        Me.txtNome.AutoValidazione = True
        Me.txtNome.IsRequired = True
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        Me.txtNome.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Intero
        Me.txtNome.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.ZeroDecimali
        Me.txtNome.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Generico
        Me.txtNome.ValoreMaxValidazione = 0R
        Me.txtNome.ValoreMinValidazione = 0R
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'UcEditSerieTubo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label2)
        Me.Name = "UcEditSerieTubo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNome As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
