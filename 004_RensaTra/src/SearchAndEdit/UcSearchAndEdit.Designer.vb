Namespace SearchAndEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcSearchAndEdit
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcSearchAndEdit))
        Me.pnlSearchAndEdit = New System.Windows.Forms.Panel()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.lblTrova = New DevComponents.DotNetBar.LabelItem()
        Me.lblOrdina = New DevComponents.DotNetBar.LabelItem()
        Me.pnlToolbar = New System.Windows.Forms.Panel()
        Me.panelBase = New DevComponents.DotNetBar.RibbonPanel()
        Me.barAnagrafica = New DevComponents.DotNetBar.RibbonBar()
        Me.btnStudio = New DevComponents.DotNetBar.ButtonItem()
        Me.btnMail = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChiama = New DevComponents.DotNetBar.ButtonItem()
        Me.barAggiorna = New DevComponents.DotNetBar.RibbonBar()
        Me.btnAggiornaMAC = New DevComponents.DotNetBar.ButtonItem()
        Me.btnEsportaXML = New DevComponents.DotNetBar.ButtonItem()
        Me.barStampa = New DevComponents.DotNetBar.RibbonBar()
        Me.btnstampa = New DevComponents.DotNetBar.ButtonItem()
        Me.barCloud = New DevComponents.DotNetBar.RibbonBar()
        Me.btnImporta = New DevComponents.DotNetBar.ButtonItem()
        Me.btnCondividi = New DevComponents.DotNetBar.ButtonItem()
        Me.barBase = New DevComponents.DotNetBar.RibbonBar()
        Me.btnIndietro = New DevComponents.DotNetBar.ButtonItem()
        Me.btnNuovo = New DevComponents.DotNetBar.ButtonItem()
        Me.btnModifica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnElimina = New DevComponents.DotNetBar.ButtonItem()
        Me.btnduplica = New DevComponents.DotNetBar.ButtonItem()
        Me.btnSalva = New DevComponents.DotNetBar.ButtonItem()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripNuovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreNuovo = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripModifica = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripElimina = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDuplica = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreModifica = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripCondividi = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreCondividi = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripStampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreStampa = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTelefono = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatoreAnagrafica = New System.Windows.Forms.ToolStripSeparator()
        Me.AnnullaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlToolbar.SuspendLayout()
        Me.panelBase.SuspendLayout()
        Me.ContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchAndEdit
        '
        Me.pnlSearchAndEdit.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.pnlSearchAndEdit, "pnlSearchAndEdit")
        Me.pnlSearchAndEdit.Name = "pnlSearchAndEdit"
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblTrova})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblTrova
        '
        Me.lblTrova.Name = "lblTrova"
        resources.ApplyResources(Me.lblTrova, "lblTrova")
        Me.lblTrova.Width = 40
        '
        'lblOrdina
        '
        Me.lblOrdina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdina.Name = "lblOrdina"
        resources.ApplyResources(Me.lblOrdina, "lblOrdina")
        Me.lblOrdina.Width = 40
        '
        'pnlToolbar
        '
        Me.pnlToolbar.Controls.Add(Me.panelBase)
        resources.ApplyResources(Me.pnlToolbar, "pnlToolbar")
        Me.pnlToolbar.Name = "pnlToolbar"
        '
        'panelBase
        '
        Me.panelBase.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.panelBase.Controls.Add(Me.barAnagrafica)
        Me.panelBase.Controls.Add(Me.barAggiorna)
        Me.panelBase.Controls.Add(Me.barStampa)
        Me.panelBase.Controls.Add(Me.barCloud)
        Me.panelBase.Controls.Add(Me.barBase)
        resources.ApplyResources(Me.panelBase, "panelBase")
        Me.panelBase.Name = "panelBase"
        Me.panelBase.StretchLastRibbonBar = True
        Me.panelBase.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelBase.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.panelBase.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'barAnagrafica
        '
        Me.barAnagrafica.AutoOverflowEnabled = True
        Me.barAnagrafica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAnagrafica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAnagrafica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.barAnagrafica, "barAnagrafica")
        Me.barAnagrafica.DragDropSupport = True
        Me.barAnagrafica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStudio, Me.btnMail, Me.btnChiama})
        Me.barAnagrafica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barAnagrafica.Name = "barAnagrafica"
        Me.barAnagrafica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barAnagrafica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAnagrafica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAnagrafica.TitleVisible = False
        '
        'btnStudio
        '
        Me.btnStudio.AutoCheckOnClick = True
        Me.btnStudio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStudio.Image = My.Resources.Resources.dati_generali_24
        Me.btnStudio.ImageFixedSize = New System.Drawing.Size(18, 24)
        Me.btnStudio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnStudio.Name = "btnStudio"
        resources.ApplyResources(Me.btnStudio, "btnStudio")
        Me.btnStudio.SubItemsExpandWidth = 14
        Me.btnStudio.Visible = False
        '
        'btnMail
        '
        Me.btnMail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMail.Image = My.Resources.Resources.EnvelopeHS
        Me.btnMail.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnMail.Name = "btnMail"
        resources.ApplyResources(Me.btnMail, "btnMail")
        Me.btnMail.SubItemsExpandWidth = 14
        Me.btnMail.Visible = False
        '
        'btnChiama
        '
        Me.btnChiama.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChiama.Image = My.Resources.Resources.DialHS
        Me.btnChiama.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnChiama.Name = "btnChiama"
        resources.ApplyResources(Me.btnChiama, "btnChiama")
        Me.btnChiama.SubItemsExpandWidth = 14
        Me.btnChiama.Visible = False
        '
        'barAggiorna
        '
        Me.barAggiorna.AutoOverflowEnabled = True
        Me.barAggiorna.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAggiorna.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAggiorna.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.barAggiorna, "barAggiorna")
        Me.barAggiorna.DragDropSupport = True
        Me.barAggiorna.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnAggiornaMAC, Me.btnEsportaXML})
        Me.barAggiorna.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barAggiorna.Name = "barAggiorna"
        Me.barAggiorna.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barAggiorna.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAggiorna.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barAggiorna.TitleVisible = False
        '
        'btnAggiornaMAC
        '
        Me.btnAggiornaMAC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAggiornaMAC.Image = My.Resources.Resources.aggiorna_24
        Me.btnAggiornaMAC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnAggiornaMAC.Name = "btnAggiornaMAC"
        resources.ApplyResources(Me.btnAggiornaMAC, "btnAggiornaMAC")
        Me.btnAggiornaMAC.SubItemsExpandWidth = 14
        '
        'btnEsportaXML
        '
        Me.btnEsportaXML.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEsportaXML.Image = My.Resources.Resources.xml_24
        Me.btnEsportaXML.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnEsportaXML.Name = "btnEsportaXML"
        resources.ApplyResources(Me.btnEsportaXML, "btnEsportaXML")
        Me.btnEsportaXML.SubItemsExpandWidth = 14
        '
        'barStampa
        '
        Me.barStampa.AutoOverflowEnabled = True
        Me.barStampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barStampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barStampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.barStampa, "barStampa")
        Me.barStampa.DragDropSupport = True
        Me.barStampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnstampa})
        Me.barStampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barStampa.Name = "barStampa"
        Me.barStampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barStampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barStampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barStampa.TitleVisible = False
        '
        'btnstampa
        '
        Me.btnstampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnstampa.Image = My.Resources.Resources.Stampa
        Me.btnstampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnstampa.Name = "btnstampa"
        Me.btnstampa.SubItemsExpandWidth = 14
        '
        'barCloud
        '
        Me.barCloud.AutoOverflowEnabled = True
        Me.barCloud.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barCloud.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barCloud.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.barCloud, "barCloud")
        Me.barCloud.DragDropSupport = True
        Me.barCloud.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImporta, Me.btnCondividi})
        Me.barCloud.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barCloud.Name = "barCloud"
        Me.barCloud.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barCloud.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barCloud.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barCloud.TitleVisible = False
        '
        'btnImporta
        '
        Me.btnImporta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImporta.Image = My.Resources.Resources.importa_24
        Me.btnImporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnImporta.Name = "btnImporta"
        Me.btnImporta.SubItemsExpandWidth = 14
        '
        'btnCondividi
        '
        Me.btnCondividi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCondividi.Image = My.Resources.Resources.condividi24
        Me.btnCondividi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnCondividi.Name = "btnCondividi"
        Me.btnCondividi.SubItemsExpandWidth = 14
        '
        'barBase
        '
        Me.barBase.AutoOverflowEnabled = True
        Me.barBase.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barBase.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barBase.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.barBase, "barBase")
        Me.barBase.DragDropSupport = True
        Me.barBase.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnIndietro, Me.btnNuovo, Me.btnModifica, Me.btnElimina, Me.btnduplica, Me.btnSalva})
        Me.barBase.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.barBase.Name = "barBase"
        Me.barBase.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barBase.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barBase.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.barBase.TitleVisible = False
        '
        'btnIndietro
        '
        Me.btnIndietro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIndietro.Image = My.Resources.Resources.cloud_indietro
        Me.btnIndietro.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnIndietro.Name = "btnIndietro"
        Me.btnIndietro.SubItemsExpandWidth = 14
        '
        'btnNuovo
        '
        Me.btnNuovo.BeginGroup = True
        Me.btnNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNuovo.Image = My.Resources.Resources.aggiungi_24
        Me.btnNuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.SubItemsExpandWidth = 14
        '
        'btnModifica
        '
        Me.btnModifica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnModifica.Image = My.Resources.Resources.modifica_24
        Me.btnModifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnModifica.Name = "btnModifica"
        Me.btnModifica.SubItemsExpandWidth = 14
        '
        'btnElimina
        '
        Me.btnElimina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnElimina.Image = My.Resources.Resources.elimina_24
        Me.btnElimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.SubItemsExpandWidth = 14
        '
        'btnduplica
        '
        Me.btnduplica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnduplica.Image = My.Resources.Resources.duplica_24
        Me.btnduplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnduplica.Name = "btnduplica"
        Me.btnduplica.SubItemsExpandWidth = 14
        '
        'btnSalva
        '
        Me.btnSalva.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSalva.Image = My.Resources.Resources.salva
        Me.btnSalva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.SubItemsExpandWidth = 14
        '
        'ContextMenu
        '
        resources.ApplyResources(Me.ContextMenu, "ContextMenu")
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripNuovo, Me.SeparatoreNuovo, Me.ToolStripModifica, Me.ToolStripElimina, Me.ToolStripDuplica, Me.SeparatoreModifica, Me.ToolStripCondividi, Me.SeparatoreCondividi, Me.ToolStripStampa, Me.SeparatoreStampa, Me.ToolStripEmail, Me.ToolStripTelefono, Me.SeparatoreAnagrafica, Me.AnnullaToolStripMenuItem})
        Me.ContextMenu.Name = "ContextMenuStrip1"
        '
        'ToolStripNuovo
        '
        Me.ToolStripNuovo.Image = My.Resources.Resources.aggiungi_24
        Me.ToolStripNuovo.Name = "ToolStripNuovo"
        resources.ApplyResources(Me.ToolStripNuovo, "ToolStripNuovo")
        '
        'SeparatoreNuovo
        '
        Me.SeparatoreNuovo.Name = "SeparatoreNuovo"
        resources.ApplyResources(Me.SeparatoreNuovo, "SeparatoreNuovo")
        '
        'ToolStripModifica
        '
        Me.ToolStripModifica.Image = My.Resources.Resources.modifica_16
        Me.ToolStripModifica.Name = "ToolStripModifica"
        resources.ApplyResources(Me.ToolStripModifica, "ToolStripModifica")
        '
        'ToolStripElimina
        '
        Me.ToolStripElimina.Image = My.Resources.Resources.elimina_16
        Me.ToolStripElimina.Name = "ToolStripElimina"
        resources.ApplyResources(Me.ToolStripElimina, "ToolStripElimina")
        '
        'ToolStripDuplica
        '
        Me.ToolStripDuplica.Image = My.Resources.Resources.duplica_16
        Me.ToolStripDuplica.Name = "ToolStripDuplica"
        resources.ApplyResources(Me.ToolStripDuplica, "ToolStripDuplica")
        '
        'SeparatoreModifica
        '
        Me.SeparatoreModifica.Name = "SeparatoreModifica"
        resources.ApplyResources(Me.SeparatoreModifica, "SeparatoreModifica")
        '
        'ToolStripCondividi
        '
        Me.ToolStripCondividi.Image = My.Resources.Resources.condividi24
        Me.ToolStripCondividi.Name = "ToolStripCondividi"
        resources.ApplyResources(Me.ToolStripCondividi, "ToolStripCondividi")
        '
        'SeparatoreCondividi
        '
        Me.SeparatoreCondividi.Name = "SeparatoreCondividi"
        resources.ApplyResources(Me.SeparatoreCondividi, "SeparatoreCondividi")
        '
        'ToolStripStampa
        '
        Me.ToolStripStampa.Image = My.Resources.Resources.PrintHS
        Me.ToolStripStampa.Name = "ToolStripStampa"
        resources.ApplyResources(Me.ToolStripStampa, "ToolStripStampa")
        '
        'SeparatoreStampa
        '
        Me.SeparatoreStampa.Name = "SeparatoreStampa"
        resources.ApplyResources(Me.SeparatoreStampa, "SeparatoreStampa")
        '
        'ToolStripEmail
        '
        Me.ToolStripEmail.Image = My.Resources.Resources.EnvelopeHS
        Me.ToolStripEmail.Name = "ToolStripEmail"
        resources.ApplyResources(Me.ToolStripEmail, "ToolStripEmail")
        '
        'ToolStripTelefono
        '
        Me.ToolStripTelefono.Image = My.Resources.Resources.DialHS
        Me.ToolStripTelefono.Name = "ToolStripTelefono"
        resources.ApplyResources(Me.ToolStripTelefono, "ToolStripTelefono")
        '
        'SeparatoreAnagrafica
        '
        Me.SeparatoreAnagrafica.Name = "SeparatoreAnagrafica"
        resources.ApplyResources(Me.SeparatoreAnagrafica, "SeparatoreAnagrafica")
        '
        'AnnullaToolStripMenuItem
        '
        Me.AnnullaToolStripMenuItem.Name = "AnnullaToolStripMenuItem"
        resources.ApplyResources(Me.AnnullaToolStripMenuItem, "AnnullaToolStripMenuItem")
        '
        'UcSearchAndEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlSearchAndEdit)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Name = "UcSearchAndEdit"
        Me.pnlToolbar.ResumeLayout(False)
        Me.panelBase.ResumeLayout(False)
        Me.ContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblTrova As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblOrdina As DevComponents.DotNetBar.LabelItem
    Friend WithEvents pnlSearchAndEdit As System.Windows.Forms.Panel
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents panelBase As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents barAggiorna As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnAggiornaMAC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnEsportaXML As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents barStampa As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnstampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents barCloud As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnImporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCondividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents barBase As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnModifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnElimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnduplica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSalva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents barAnagrafica As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnStudio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnMail As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnChiama As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripNuovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreNuovo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDuplica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripElimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreModifica As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStampa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreCondividi As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripCondividi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreAnagrafica As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnnullaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatoreStampa As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripTelefono As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
