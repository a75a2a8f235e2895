<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrInventarioEnergetico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrInventarioEnergetico))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelComb3 = New System.Windows.Forms.Panel()
        Me.PanelComb3Interno = New System.Windows.Forms.Panel()
        Me.CtrIndicatoreConsumoEffettivo3 = New Termolog.ctrIndicatoreConsumoEffettivo()
        Me.PanelComb2 = New System.Windows.Forms.Panel()
        Me.PanelComb2Interno = New System.Windows.Forms.Panel()
        Me.CtrIndicatoreConsumoEffettivo2 = New Termolog.ctrIndicatoreConsumoEffettivo()
        Me.PanelComb1 = New System.Windows.Forms.Panel()
        Me.PanelComb1Interno = New System.Windows.Forms.Panel()
        Me.CtrIndicatoreConsumoEffettivo1 = New Termolog.ctrIndicatoreConsumoEffettivo()
        Me.PanelCosti = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelComb3.SuspendLayout()
        Me.PanelComb3Interno.SuspendLayout()
        Me.PanelComb2.SuspendLayout()
        Me.PanelComb2Interno.SuspendLayout()
        Me.PanelComb1.SuspendLayout()
        Me.PanelComb1Interno.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.PanelComb3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelComb2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelComb1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelCosti, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PanelComb3
        '
        Me.PanelComb3.Controls.Add(Me.PanelComb3Interno)
        resources.ApplyResources(Me.PanelComb3, "PanelComb3")
        Me.PanelComb3.Name = "PanelComb3"
        '
        'PanelComb3Interno
        '
        resources.ApplyResources(Me.PanelComb3Interno, "PanelComb3Interno")
        Me.PanelComb3Interno.Controls.Add(Me.CtrIndicatoreConsumoEffettivo3)
        Me.PanelComb3Interno.Name = "PanelComb3Interno"
        '
        'CtrIndicatoreConsumoEffettivo3
        '
        resources.ApplyResources(Me.CtrIndicatoreConsumoEffettivo3, "CtrIndicatoreConsumoEffettivo3")
        Me.CtrIndicatoreConsumoEffettivo3.BackColor = System.Drawing.Color.White
        Me.CtrIndicatoreConsumoEffettivo3.C = False
        Me.CtrIndicatoreConsumoEffettivo3.Cind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo3.H = False
        Me.CtrIndicatoreConsumoEffettivo3.Hind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo3.I = False
        Me.CtrIndicatoreConsumoEffettivo3.Iind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo3.Modificato = False
        Me.CtrIndicatoreConsumoEffettivo3.Name = "CtrIndicatoreConsumoEffettivo3"
        Me.CtrIndicatoreConsumoEffettivo3.T = False
        Me.CtrIndicatoreConsumoEffettivo3.Tind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo3.Um = ""
        Me.CtrIndicatoreConsumoEffettivo3.V = False
        Me.CtrIndicatoreConsumoEffettivo3.Vind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo3.W = False
        Me.CtrIndicatoreConsumoEffettivo3.Wind = 0.0R
        '
        'PanelComb2
        '
        Me.PanelComb2.Controls.Add(Me.PanelComb2Interno)
        resources.ApplyResources(Me.PanelComb2, "PanelComb2")
        Me.PanelComb2.Name = "PanelComb2"
        '
        'PanelComb2Interno
        '
        resources.ApplyResources(Me.PanelComb2Interno, "PanelComb2Interno")
        Me.PanelComb2Interno.Controls.Add(Me.CtrIndicatoreConsumoEffettivo2)
        Me.PanelComb2Interno.Name = "PanelComb2Interno"
        '
        'CtrIndicatoreConsumoEffettivo2
        '
        resources.ApplyResources(Me.CtrIndicatoreConsumoEffettivo2, "CtrIndicatoreConsumoEffettivo2")
        Me.CtrIndicatoreConsumoEffettivo2.BackColor = System.Drawing.Color.White
        Me.CtrIndicatoreConsumoEffettivo2.C = False
        Me.CtrIndicatoreConsumoEffettivo2.Cind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo2.H = False
        Me.CtrIndicatoreConsumoEffettivo2.Hind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo2.I = False
        Me.CtrIndicatoreConsumoEffettivo2.Iind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo2.Modificato = False
        Me.CtrIndicatoreConsumoEffettivo2.Name = "CtrIndicatoreConsumoEffettivo2"
        Me.CtrIndicatoreConsumoEffettivo2.T = False
        Me.CtrIndicatoreConsumoEffettivo2.Tind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo2.Um = ""
        Me.CtrIndicatoreConsumoEffettivo2.V = False
        Me.CtrIndicatoreConsumoEffettivo2.Vind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo2.W = False
        Me.CtrIndicatoreConsumoEffettivo2.Wind = 0.0R
        '
        'PanelComb1
        '
        Me.PanelComb1.Controls.Add(Me.PanelComb1Interno)
        resources.ApplyResources(Me.PanelComb1, "PanelComb1")
        Me.PanelComb1.Name = "PanelComb1"
        '
        'PanelComb1Interno
        '
        resources.ApplyResources(Me.PanelComb1Interno, "PanelComb1Interno")
        Me.PanelComb1Interno.Controls.Add(Me.CtrIndicatoreConsumoEffettivo1)
        Me.PanelComb1Interno.Name = "PanelComb1Interno"
        '
        'CtrIndicatoreConsumoEffettivo1
        '
        resources.ApplyResources(Me.CtrIndicatoreConsumoEffettivo1, "CtrIndicatoreConsumoEffettivo1")
        Me.CtrIndicatoreConsumoEffettivo1.BackColor = System.Drawing.Color.White
        Me.CtrIndicatoreConsumoEffettivo1.C = False
        Me.CtrIndicatoreConsumoEffettivo1.Cind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo1.H = False
        Me.CtrIndicatoreConsumoEffettivo1.Hind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo1.I = False
        Me.CtrIndicatoreConsumoEffettivo1.Iind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo1.Modificato = False
        Me.CtrIndicatoreConsumoEffettivo1.Name = "CtrIndicatoreConsumoEffettivo1"
        Me.CtrIndicatoreConsumoEffettivo1.T = False
        Me.CtrIndicatoreConsumoEffettivo1.Tind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo1.Um = ""
        Me.CtrIndicatoreConsumoEffettivo1.V = False
        Me.CtrIndicatoreConsumoEffettivo1.Vind = 0.0R
        Me.CtrIndicatoreConsumoEffettivo1.W = False
        Me.CtrIndicatoreConsumoEffettivo1.Wind = 0.0R
        '
        'PanelCosti
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PanelCosti, 2)
        resources.ApplyResources(Me.PanelCosti, "PanelCosti")
        Me.PanelCosti.Name = "PanelCosti"
        '
        'ctrInventarioEnergetico
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ctrInventarioEnergetico"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelComb3.ResumeLayout(False)
        Me.PanelComb3.PerformLayout()
        Me.PanelComb3Interno.ResumeLayout(False)
        Me.PanelComb3Interno.PerformLayout()
        Me.PanelComb2.ResumeLayout(False)
        Me.PanelComb2.PerformLayout()
        Me.PanelComb2Interno.ResumeLayout(False)
        Me.PanelComb2Interno.PerformLayout()
        Me.PanelComb1.ResumeLayout(False)
        Me.PanelComb1.PerformLayout()
        Me.PanelComb1Interno.ResumeLayout(False)
        Me.PanelComb1Interno.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PanelComb1 As Panel
    Friend WithEvents PanelComb1Interno As Panel
    Friend WithEvents CtrIndicatoreConsumoEffettivo1 As ctrIndicatoreConsumoEffettivo
    Friend WithEvents PanelComb3 As Panel
    Friend WithEvents PanelComb3Interno As Panel
    Friend WithEvents CtrIndicatoreConsumoEffettivo3 As ctrIndicatoreConsumoEffettivo
    Friend WithEvents PanelComb2 As Panel
    Friend WithEvents PanelComb2Interno As Panel
    Friend WithEvents CtrIndicatoreConsumoEffettivo2 As ctrIndicatoreConsumoEffettivo
    Friend WithEvents PanelCosti As Panel
End Class
