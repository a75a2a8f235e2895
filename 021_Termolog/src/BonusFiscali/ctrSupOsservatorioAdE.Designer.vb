Namespace BonusFiscali
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctrSupOsservatorioAdE
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrSupOsservatorioAdE))
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.lblSup = New DevComponents.DotNetBar.LabelX()
        Me.txtSup = New RensaTra.Controlli.LogicalTextBox()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        resources.ApplyResources(Me.LabelX1, "LabelX1")
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX1.WordWrap = True
        '
        'lblSup
        '
        resources.ApplyResources(Me.lblSup, "lblSup")
        '
        '
        '
        Me.lblSup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSup.Name = "lblSup"
        '
        'txtSup
        '
        resources.ApplyResources(Me.txtSup, "txtSup")
        Me.txtSup.Name = "txtSup"
        Me.txtSup.StileNumerico = RensaTra.Controlli.StileTestoNumerico.Scientifico
        Me.txtSup.TipoArrotondamento = RensaTra.Controlli.TipoArrotondamento.Tronca
        Me.txtSup.TipoInputTestuale = RensaTra.Controlli.TipoInputTesto.Numerico
        Me.txtSup.ValoreMaxValidazione = 0R
        Me.txtSup.ValoreMinValidazione = 0R
        '
        'ctrSupOsservatorioAdE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblSup)
        Me.Controls.Add(Me.txtSup)
        Me.Controls.Add(Me.LabelX1)
        Me.Name = "ctrSupOsservatorioAdE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents lblSup As DevComponents.DotNetBar.LabelX
    Private WithEvents txtSup As RensaTra.Controlli.LogicalTextBox

End Class
End Namespace
