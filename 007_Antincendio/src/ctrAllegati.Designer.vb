<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrAllegati
  Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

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
  'Non modificarla mediante l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ListAllegati = New LOGICAL_ControlliBase.Controlli.LogicalListView
    Me.SuspendLayout()
    '
    'ListAllegati
    '
    Me.ListAllegati.BackColor = System.Drawing.Color.White
    Me.ListAllegati.CancElimina = False
    Me.ListAllegati.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ListAllegati.DoppioClickModifica = False
    Me.ListAllegati.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.ListAllegati.ForeColor = System.Drawing.Color.Black
    Me.ListAllegati.InsNuovo = False
    Me.ListAllegati.InvioModifica = False
    Me.ListAllegati.Location = New System.Drawing.Point(0, 0)
    Me.ListAllegati.Name = "ListAllegati"
    Me.ListAllegati.Size = New System.Drawing.Size(484, 338)
    Me.ListAllegati.TabIndex = 1
    '
    'ctrAllegati
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.ListAllegati)
    Me.Name = "ctrAllegati"
    Me.Size = New System.Drawing.Size(484, 338)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ListAllegati As LOGICAL_ControlliBase.Controlli.LogicalListView

End Class
