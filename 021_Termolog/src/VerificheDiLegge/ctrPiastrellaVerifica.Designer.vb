Namespace VerificheDiLegge
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrPiastrellaVerifica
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrPiastrellaVerifica))
        Me.tblVerifica = New System.Windows.Forms.TableLayoutPanel
        Me.lblTitolo = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.lblNote = New RensaTra.Controlli.LogicalLabel(Me.components)
        Me.picStato = New System.Windows.Forms.PictureBox
        Me.picAnalisi = New System.Windows.Forms.PictureBox
        Me.tblVerifica.SuspendLayout()
        CType(Me.picStato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAnalisi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tblVerifica
        '
        resources.ApplyResources(Me.tblVerifica, "tblVerifica")
        Me.tblVerifica.Controls.Add(Me.picAnalisi, 2, 0)
        Me.tblVerifica.Controls.Add(Me.lblTitolo, 1, 0)
        Me.tblVerifica.Controls.Add(Me.lblNote, 1, 1)
        Me.tblVerifica.Controls.Add(Me.picStato, 0, 0)
        Me.tblVerifica.Name = "tblVerifica"
        '
        'lblTitolo
        '
        resources.ApplyResources(Me.lblTitolo, "lblTitolo")
        Me.lblTitolo.Name = "lblTitolo"
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.Name = "lblNote"
        '
        'picStato
        '
        Me.picStato.Image = My.Resources.rosso
        resources.ApplyResources(Me.picStato, "picStato")
        Me.picStato.Name = "picStato"
        Me.tblVerifica.SetRowSpan(Me.picStato, 2)
        Me.picStato.TabStop = False
        '
        'picAnalisi
        '
        Me.picAnalisi.Image = My.Resources.rosso
        resources.ApplyResources(Me.picAnalisi, "picAnalisi")
        Me.picAnalisi.Name = "picAnalisi"
        Me.tblVerifica.SetRowSpan(Me.picAnalisi, 2)
        Me.picAnalisi.TabStop = False
        '
        'ctrPiastrellaVerifica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblVerifica)
        Me.Name = "ctrPiastrellaVerifica"
        Me.tblVerifica.ResumeLayout(False)
        Me.tblVerifica.PerformLayout()
        CType(Me.picStato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAnalisi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents tblVerifica As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblTitolo As RensaTra.Controlli.LogicalLabel
    Private WithEvents lblNote As RensaTra.Controlli.LogicalLabel
    Private WithEvents picStato As System.Windows.Forms.PictureBox
    Private WithEvents picAnalisi As System.Windows.Forms.PictureBox

End Class
End Namespace
