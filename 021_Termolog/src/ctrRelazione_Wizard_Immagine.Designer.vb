<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrRelazione_Wizard_Immagine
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRelazione_Wizard_Immagine))
        Me.pctCopertina = New System.Windows.Forms.PictureBox()
        Me.llElimina = New System.Windows.Forms.LinkLabel()
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.SuspendLayout()
        '
        'pctCopertina
        '
        Me.pctCopertina.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pctCopertina, "pctCopertina")
        Me.pctCopertina.Name = "pctCopertina"
        Me.pctCopertina.TabStop = False
        '
        'llElimina
        '
        resources.ApplyResources(Me.llElimina, "llElimina")
        Me.llElimina.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.llElimina.LinkColor = System.Drawing.Color.Black
        Me.llElimina.Name = "llElimina"
        Me.llElimina.TabStop = True
        '
        'ctrRelazione_Wizard_Immagine
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.llElimina)
        Me.Controls.Add(Me.pctCopertina)
        Me.Name = "ctrRelazione_Wizard_Immagine"
        CType(Me.pctCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

    End Sub

    Friend WithEvents pctCopertina As PictureBox
    Friend WithEvents llElimina As LinkLabel
End Class
