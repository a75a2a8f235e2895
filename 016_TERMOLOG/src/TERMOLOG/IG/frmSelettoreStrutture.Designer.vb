Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelettoreStrutture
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
  'Non modificarla mediante l'editor del codice.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.PanelMain = New System.Windows.Forms.Panel()
    Me.SuspendLayout()
    '
    'PanelMain
    '
    Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PanelMain.Location = New System.Drawing.Point(0, 0)
    Me.PanelMain.Name = "PanelMain"
    Me.PanelMain.Size = New System.Drawing.Size(645, 229)
    Me.PanelMain.TabIndex = 1
    '
    'frmSelettoreStrutture
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(645, 229)
    Me.ControlBox = False
    Me.Controls.Add(Me.PanelMain)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSelettoreStrutture"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Selettore strutture"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents PanelMain As System.Windows.Forms.Panel
End Class
End Namespace
