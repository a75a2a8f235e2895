<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpzioni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpzioni))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkWizard = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWPInterno = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkHelp = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chkWizardStratiSottili = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSMinStratiSottili = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkWizardMetallo = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLambdaMetallo = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanelTitolo = New System.Windows.Forms.FlowLayoutPanel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.PanelMateriali = New System.Windows.Forms.Panel()
        Me.PanelOpzioni = New System.Windows.Forms.Panel()
        Me.CtrComboMateriale10 = New ctrComboMateriale()
        Me.CtrComboMateriale9 = New ctrComboMateriale()
        Me.CtrComboMateriale8 = New ctrComboMateriale()
        Me.CtrComboMateriale7 = New ctrComboMateriale()
        Me.CtrComboMateriale6 = New ctrComboMateriale()
        Me.CtrComboMateriale5 = New ctrComboMateriale()
        Me.CtrComboMateriale4 = New ctrComboMateriale()
        Me.CtrComboMateriale3 = New ctrComboMateriale()
        Me.CtrComboMateriale2 = New ctrComboMateriale()
        Me.CtrComboMateriale1 = New ctrComboMateriale()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtSMinStratiSottili, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLambdaMetallo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanelTitolo.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelMateriali.SuspendLayout()
        Me.PanelOpzioni.SuspendLayout()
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
        'chkWizard
        '
        resources.ApplyResources(Me.chkWizard, "chkWizard")
        Me.chkWizard.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkWizard.Name = "chkWizard"
        Me.chkWizard.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkWPInterno
        '
        resources.ApplyResources(Me.chkWPInterno, "chkWPInterno")
        Me.chkWPInterno.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkWPInterno.Name = "chkWPInterno"
        Me.chkWPInterno.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkHelp
        '
        resources.ApplyResources(Me.chkHelp, "chkHelp")
        Me.chkHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkHelp.Name = "chkHelp"
        Me.chkHelp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'chkWizardStratiSottili
        '
        resources.ApplyResources(Me.chkWizardStratiSottili, "chkWizardStratiSottili")
        Me.chkWizardStratiSottili.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkWizardStratiSottili.Name = "chkWizardStratiSottili"
        Me.chkWizardStratiSottili.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'txtSMinStratiSottili
        '
        resources.ApplyResources(Me.txtSMinStratiSottili, "txtSMinStratiSottili")
        Me.txtSMinStratiSottili.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSMinStratiSottili.Name = "txtSMinStratiSottili"
        Me.txtSMinStratiSottili.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'chkWizardMetallo
        '
        resources.ApplyResources(Me.chkWizardMetallo, "chkWizardMetallo")
        Me.chkWizardMetallo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rectangular
        Me.chkWizardMetallo.Name = "chkWizardMetallo"
        Me.chkWizardMetallo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtLambdaMetallo
        '
        resources.ApplyResources(Me.txtLambdaMetallo, "txtLambdaMetallo")
        Me.txtLambdaMetallo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.txtLambdaMetallo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtLambdaMetallo.Name = "txtLambdaMetallo"
        Me.txtLambdaMetallo.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        '
        'FlowLayoutPanelTitolo
        '
        resources.ApplyResources(Me.FlowLayoutPanelTitolo, "FlowLayoutPanelTitolo")
        Me.FlowLayoutPanelTitolo.Controls.Add(Me.LinkLabel2)
        Me.FlowLayoutPanelTitolo.Controls.Add(Me.LinkLabel3)
        Me.FlowLayoutPanelTitolo.Name = "FlowLayoutPanelTitolo"
        '
        'LinkLabel2
        '
        resources.ApplyResources(Me.LinkLabel2, "LinkLabel2")
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabStop = True
        '
        'LinkLabel3
        '
        resources.ApplyResources(Me.LinkLabel3, "LinkLabel3")
        Me.LinkLabel3.ForeColor = System.Drawing.Color.Silver
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Gray
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.TabStop = True
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.PanelOpzioni)
        Me.PanelMain.Controls.Add(Me.PanelMateriali)
        resources.ApplyResources(Me.PanelMain, "PanelMain")
        Me.PanelMain.Name = "PanelMain"
        '
        'PanelMateriali
        '
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale10)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale9)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale8)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale7)
        Me.PanelMateriali.Controls.Add(Me.LinkLabel1)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale6)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale5)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale4)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale3)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale2)
        Me.PanelMateriali.Controls.Add(Me.CtrComboMateriale1)
        resources.ApplyResources(Me.PanelMateriali, "PanelMateriali")
        Me.PanelMateriali.Name = "PanelMateriali"
        '
        'PanelOpzioni
        '
        Me.PanelOpzioni.Controls.Add(Me.chkWPInterno)
        Me.PanelOpzioni.Controls.Add(Me.chkWizard)
        Me.PanelOpzioni.Controls.Add(Me.chkHelp)
        Me.PanelOpzioni.Controls.Add(Me.chkWizardStratiSottili)
        Me.PanelOpzioni.Controls.Add(Me.Label4)
        Me.PanelOpzioni.Controls.Add(Me.chkWizardMetallo)
        Me.PanelOpzioni.Controls.Add(Me.Label2)
        Me.PanelOpzioni.Controls.Add(Me.txtSMinStratiSottili)
        Me.PanelOpzioni.Controls.Add(Me.Label3)
        Me.PanelOpzioni.Controls.Add(Me.txtLambdaMetallo)
        Me.PanelOpzioni.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelOpzioni, "PanelOpzioni")
        Me.PanelOpzioni.Name = "PanelOpzioni"
        '
        'CtrComboMateriale10
        '
        resources.ApplyResources(Me.CtrComboMateriale10, "CtrComboMateriale10")
        Me.CtrComboMateriale10.idMateriale = -1
        Me.CtrComboMateriale10.Name = "CtrComboMateriale10"
        Me.CtrComboMateriale10.Testo = "Aria"
        '
        'CtrComboMateriale9
        '
        resources.ApplyResources(Me.CtrComboMateriale9, "CtrComboMateriale9")
        Me.CtrComboMateriale9.idMateriale = -1
        Me.CtrComboMateriale9.Name = "CtrComboMateriale9"
        Me.CtrComboMateriale9.Testo = "Davanzale"
        '
        'CtrComboMateriale8
        '
        resources.ApplyResources(Me.CtrComboMateriale8, "CtrComboMateriale8")
        Me.CtrComboMateriale8.idMateriale = -1
        Me.CtrComboMateriale8.Name = "CtrComboMateriale8"
        Me.CtrComboMateriale8.Testo = "Terreno"
        '
        'CtrComboMateriale7
        '
        resources.ApplyResources(Me.CtrComboMateriale7, "CtrComboMateriale7")
        Me.CtrComboMateriale7.idMateriale = -1
        Me.CtrComboMateriale7.Name = "CtrComboMateriale7"
        Me.CtrComboMateriale7.Testo = "Vespaio"
        '
        'CtrComboMateriale6
        '
        resources.ApplyResources(Me.CtrComboMateriale6, "CtrComboMateriale6")
        Me.CtrComboMateriale6.idMateriale = -1
        Me.CtrComboMateriale6.Name = "CtrComboMateriale6"
        Me.CtrComboMateriale6.Testo = "Telaio"
        '
        'CtrComboMateriale5
        '
        resources.ApplyResources(Me.CtrComboMateriale5, "CtrComboMateriale5")
        Me.CtrComboMateriale5.idMateriale = -1
        Me.CtrComboMateriale5.Name = "CtrComboMateriale5"
        Me.CtrComboMateriale5.Testo = "Rivestimento esterno"
        '
        'CtrComboMateriale4
        '
        resources.ApplyResources(Me.CtrComboMateriale4, "CtrComboMateriale4")
        Me.CtrComboMateriale4.idMateriale = -1
        Me.CtrComboMateriale4.Name = "CtrComboMateriale4"
        Me.CtrComboMateriale4.Testo = "Rivestimento interno"
        '
        'CtrComboMateriale3
        '
        resources.ApplyResources(Me.CtrComboMateriale3, "CtrComboMateriale3")
        Me.CtrComboMateriale3.idMateriale = -1
        Me.CtrComboMateriale3.Name = "CtrComboMateriale3"
        Me.CtrComboMateriale3.Testo = "Isolamento"
        '
        'CtrComboMateriale2
        '
        resources.ApplyResources(Me.CtrComboMateriale2, "CtrComboMateriale2")
        Me.CtrComboMateriale2.idMateriale = -1
        Me.CtrComboMateriale2.Name = "CtrComboMateriale2"
        Me.CtrComboMateriale2.Testo = "Magrone"
        '
        'CtrComboMateriale1
        '
        resources.ApplyResources(Me.CtrComboMateriale1, "CtrComboMateriale1")
        Me.CtrComboMateriale1.idMateriale = -1
        Me.CtrComboMateriale1.Name = "CtrComboMateriale1"
        Me.CtrComboMateriale1.Testo = "Trave-pilastro"
        '
        'frmOpzioni
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.FlowLayoutPanelTitolo)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpzioni"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtSMinStratiSottili, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLambdaMetallo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanelTitolo.ResumeLayout(False)
        Me.FlowLayoutPanelTitolo.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMateriali.ResumeLayout(False)
        Me.PanelMateriali.PerformLayout()
        Me.PanelOpzioni.ResumeLayout(False)
        Me.PanelOpzioni.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkWizard As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWPInterno As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkHelp As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkWizardStratiSottili As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents txtSMinStratiSottili As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkWizardMetallo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLambdaMetallo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents CtrComboMateriale1 As ctrComboMateriale
    Friend WithEvents FlowLayoutPanelTitolo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelOpzioni As System.Windows.Forms.Panel
    Friend WithEvents PanelMateriali As System.Windows.Forms.Panel
    Friend WithEvents CtrComboMateriale6 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale5 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale4 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale3 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale2 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale7 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale9 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale8 As ctrComboMateriale
    Friend WithEvents CtrComboMateriale10 As ctrComboMateriale
End Class
