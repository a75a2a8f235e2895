<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Ponte2
    Inherits RensaTra.LogicalForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Ponte2))
        Me.StyleManagerAmbient1 = New DevComponents.DotNetBar.StyleManagerAmbient(Me.components)
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.cmdRegistra = New DevComponents.DotNetBar.ButtonItem()
        Me.butElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.butDuplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.butStampa = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.PanelPonte = New System.Windows.Forms.Panel()
        Me.PanelWizard = New System.Windows.Forms.Panel()
        Me.FlowLayoutWizard = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelWizardTitolo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelPonte.SuspendLayout()
        Me.PanelWizard.SuspendLayout()
        Me.PanelWizardTitolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        '
        '
        '
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnNuovo, Me.cmdRegistra, Me.butElimina, Me.butDuplica, Me.btnCondividi, Me.butStampa})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2013
        '
        '
        '
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'btnNuovo
        '
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnNuovo, "btnNuovo")
        '
        'cmdRegistra
        '
        Me.cmdRegistra.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.cmdRegistra, "cmdRegistra")
        '
        'butElimina
        '
        Me.butElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butElimina.Name = "butElimina"
        Me.butElimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butElimina, "butElimina")
        '
        'butDuplica
        '
        Me.butDuplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butDuplica.Name = "butDuplica"
        Me.butDuplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butDuplica, "butDuplica")
        '
        'btnCondividi
        '
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCondividi, "btnCondividi")
        '
        'butStampa
        '
        Me.butStampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa.Name = "butStampa"
        Me.butStampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa, "butStampa")
        '
        'ButtonItem7
        '
        Me.ButtonItem7.BeginGroup = True
        Me.ButtonItem7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem7.Image = CType(resources.GetObject("ButtonItem7.Image"), System.Drawing.Image)
        Me.ButtonItem7.Name = "ButtonItem7"
        Me.ButtonItem7.SubItemsExpandWidth = 24
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'PanelPonte
        '
        Me.PanelPonte.Controls.Add(Me.RibbonBar1)
        resources.ApplyResources(Me.PanelPonte, "PanelPonte")
        Me.PanelPonte.Name = "PanelPonte"
        '
        'PanelWizard
        '
        Me.PanelWizard.Controls.Add(Me.FlowLayoutWizard)
        Me.PanelWizard.Controls.Add(Me.PanelWizardTitolo)
        resources.ApplyResources(Me.PanelWizard, "PanelWizard")
        Me.PanelWizard.Name = "PanelWizard"
        '
        'FlowLayoutWizard
        '
        resources.ApplyResources(Me.FlowLayoutWizard, "FlowLayoutWizard")
        Me.FlowLayoutWizard.Name = "FlowLayoutWizard"
        '
        'PanelWizardTitolo
        '
        resources.ApplyResources(Me.PanelWizardTitolo, "PanelWizardTitolo")
        Me.PanelWizardTitolo.Controls.Add(Me.Label2)
        Me.PanelWizardTitolo.Controls.Add(Me.Label1)
        Me.PanelWizardTitolo.Name = "PanelWizardTitolo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'frm_Ponte2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.PanelPonte)
        Me.Controls.Add(Me.PanelWizard)
        Me.StyleManagerAmbient1.SetEnableAmbientSettings(Me, DevComponents.DotNetBar.eAmbientSettings.EnableStyles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Ponte2"
        Me.PanelPonte.ResumeLayout(False)
        Me.PanelWizard.ResumeLayout(False)
        Me.PanelWizard.PerformLayout()
        Me.PanelWizardTitolo.ResumeLayout(False)
        Me.PanelWizardTitolo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents cmdRegistra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butElimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butDuplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCondividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents PanelPonte As System.Windows.Forms.Panel
    Friend WithEvents PanelWizard As System.Windows.Forms.Panel
    Private WithEvents PanelWizardTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutWizard As System.Windows.Forms.FlowLayoutPanel
End Class
