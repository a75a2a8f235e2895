Namespace TERMOLOG.IG
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopertura_Angolo
    Inherits RensaTra.LogicalForm 'System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopertura_Angolo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctGraficaMuro = New System.Windows.Forms.PictureBox
        Me.CtrFalda1 = New ctrFalda
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelNome = New System.Windows.Forms.Panel
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pctGraficaMuro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelNome.SuspendLayout()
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
        'pctGraficaMuro
        '
        resources.ApplyResources(Me.pctGraficaMuro, "pctGraficaMuro")
        Me.pctGraficaMuro.Name = "pctGraficaMuro"
        Me.pctGraficaMuro.TabStop = False
        '
        'CtrFalda1
        '
        Me.CtrFalda1.altezzaDefault = 0
        Me.CtrFalda1.altezzaMinima = 0
        resources.ApplyResources(Me.CtrFalda1, "CtrFalda1")
        Me.CtrFalda1.BackColor = System.Drawing.Color.White
        Me.CtrFalda1.coordinateUtente = False
        Me.CtrFalda1.gronda = False
        Me.CtrFalda1.Name = "CtrFalda1"
        Me.CtrFalda1.Pendenza = 0
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.CtrFalda1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelNome, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'PanelNome
        '
        Me.PanelNome.Controls.Add(Me.txtNome)
        resources.ApplyResources(Me.PanelNome, "PanelNome")
        Me.PanelNome.Name = "PanelNome"
        '
        'txtNome
        '
        resources.ApplyResources(Me.txtNome, "txtNome")
        Me.txtNome.Name = "txtNome"
        '
        'frmCopertura_Angolo
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.pctGraficaMuro)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopertura_Angolo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pctGraficaMuro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.PanelNome.ResumeLayout(False)
        Me.PanelNome.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pctGraficaMuro As System.Windows.Forms.PictureBox
    Friend WithEvents CtrFalda1 As ctrFalda
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelNome As System.Windows.Forms.Panel
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
End Class
End Namespace
