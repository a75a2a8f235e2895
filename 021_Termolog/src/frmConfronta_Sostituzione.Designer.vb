<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfronta_Sostituzione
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfronta_Sostituzione))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CtrConfrontaIntervento1 = New Termolog.ctrConfrontaIntervento()
        Me.LinkLabelTutorial = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelTERMOLOG = New System.Windows.Forms.LinkLabel()
        Me.Line1 = New DevComponents.DotNetBar.Controls.Line()
        Me.CtrTabConfrontaNew1 = New Termolog.ctrTabConfrontaNew()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'CtrConfrontaIntervento1
        '
        resources.ApplyResources(Me.CtrConfrontaIntervento1, "CtrConfrontaIntervento1")
        Me.CtrConfrontaIntervento1.BackColor = System.Drawing.Color.White
        Me.CtrConfrontaIntervento1.daMappaInterattiva = False
        Me.CtrConfrontaIntervento1.Diagnosi = False
        Me.CtrConfrontaIntervento1.GruppiPresenti = Nothing
        Me.CtrConfrontaIntervento1.GUIDScenario = Nothing
        Me.CtrConfrontaIntervento1.Modificato = True
        Me.CtrConfrontaIntervento1.Name = "CtrConfrontaIntervento1"
        Me.CtrConfrontaIntervento1.Sostituzione = Nothing
        Me.CtrConfrontaIntervento1.TipoREN = Termolog.Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO
        '
        'LinkLabelTutorial
        '
        resources.ApplyResources(Me.LinkLabelTutorial, "LinkLabelTutorial")
        Me.LinkLabelTutorial.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTutorial.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabelTutorial.Name = "LinkLabelTutorial"
        Me.LinkLabelTutorial.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelTutorial, resources.GetString("LinkLabelTutorial.ToolTip"))
        '
        'LinkLabelTERMOLOG
        '
        resources.ApplyResources(Me.LinkLabelTERMOLOG, "LinkLabelTERMOLOG")
        Me.LinkLabelTERMOLOG.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelTERMOLOG.LinkColor = System.Drawing.Color.Black
        Me.LinkLabelTERMOLOG.Name = "LinkLabelTERMOLOG"
        Me.LinkLabelTERMOLOG.TabStop = True
        Me.ToolTip1.SetToolTip(Me.LinkLabelTERMOLOG, resources.GetString("LinkLabelTERMOLOG.ToolTip"))
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.Name = "Line1"
        Me.Line1.Thickness = 3
        '
        'CtrTabConfrontaNew1
        '
        Me.CtrTabConfrontaNew1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CtrTabConfrontaNew1, "CtrTabConfrontaNew1")
        Me.CtrTabConfrontaNew1.Modificato = False
        Me.CtrTabConfrontaNew1.Name = "CtrTabConfrontaNew1"
        '
        'frmConfronta_Sostituzione
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.LinkLabelTutorial)
        Me.Controls.Add(Me.LinkLabelTERMOLOG)
        Me.Controls.Add(Me.CtrConfrontaIntervento1)
        Me.Controls.Add(Me.CtrTabConfrontaNew1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfronta_Sostituzione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CtrConfrontaIntervento1 As ctrConfrontaIntervento
    Friend WithEvents LinkLabelTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelTERMOLOG As System.Windows.Forms.LinkLabel
    Friend WithEvents Line1 As DevComponents.DotNetBar.Controls.Line
    Friend WithEvents CtrTabConfrontaNew1 As ctrTabConfrontaNew
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
