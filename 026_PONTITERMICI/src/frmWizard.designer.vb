Partial Class frmWizard
    Inherits RensaTra.LogicalForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPageArchetipi = New DevComponents.DotNetBar.WizardPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnPareteConPilastro = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnAngoloSporgente = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteDiversa = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnAngoloDiverso = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteInterna = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteConSolaio = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPavimentoSuTerreno = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnSolaioBalcone = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteCoperturaPiana = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteCopertura = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteSerramento = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnPareteSerramentoCassonetto = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnCompluvioDispluvio = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnVelux = New ArchiviUI.ctrWizard_Archetipo()
        Me.btnImportaDXF = New ArchiviUI.ctrWizard_Archetipo()
        Me.PanelWait = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.WizardPageStrutturaPrincipale = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageDimensioniStruttura = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageIsolamentoStruttura = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageBalcone = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageSerramento = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageCC = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageNote = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageCopertura = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageTerreno = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageZNR = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageAngolo = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageCoperturaPiana = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPageSerramentoScelta = New DevComponents.DotNetBar.WizardPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.Wizard1.SuspendLayout()
        Me.WizardPageArchetipi.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.PanelWait.SuspendLayout()
        Me.SuspendLayout()
        'Wizard1
        resources.ApplyResources(Me.Wizard1, "Wizard1")
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BackColorGradientAngle = 90
        Me.Wizard1.FooterStyle.BorderBottomWidth = 1
        Me.Wizard1.FooterStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderLeftWidth = 1
        Me.Wizard1.FooterStyle.BorderRightWidth = 1
        Me.Wizard1.FooterStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.FooterStyle.BorderTopColor = System.Drawing.SystemColors.Control
        Me.Wizard1.FooterStyle.BorderTopWidth = 1
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.FooterStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.FooterStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.None
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Wizard1.HeaderDescriptionIndent = 16
        Me.Wizard1.HeaderHeight = 50
        Me.Wizard1.HeaderImageVisible = False
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPageArchetipi, Me.WizardPageStrutturaPrincipale, Me.WizardPageDimensioniStruttura, Me.WizardPageIsolamentoStruttura, Me.WizardPageBalcone, Me.WizardPageSerramento, Me.WizardPageCC, Me.WizardPageNote, Me.WizardPageCopertura, Me.WizardPageTerreno, Me.WizardPageZNR, Me.WizardPageAngolo, Me.WizardPageCoperturaPiana, Me.WizardPageSerramentoScelta})
        'WizardPageArchetipi
        resources.ApplyResources(Me.WizardPageArchetipi, "WizardPageArchetipi")
        Me.WizardPageArchetipi.AntiAlias = False
        Me.WizardPageArchetipi.Controls.Add(Me.FlowLayoutPanel1)
        Me.WizardPageArchetipi.Controls.Add(Me.PanelWait)
        Me.WizardPageArchetipi.Name = "WizardPageArchetipi"
        Me.WizardPageArchetipi.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageArchetipi.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageArchetipi.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteConPilastro)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAngoloSporgente)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteDiversa)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAngoloDiverso)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteInterna)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteConSolaio)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPavimentoSuTerreno)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSolaioBalcone)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteCoperturaPiana)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteCopertura)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteSerramento)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnPareteSerramentoCassonetto)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnCompluvioDispluvio)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnVelux)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnImportaDXF)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        'btnPareteConPilastro
        Me.btnPareteConPilastro.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteConPilastro.Checked = False
        Me.btnPareteConPilastro.Immagine = My.Resources.Resources.pilastro_parete
        resources.ApplyResources(Me.btnPareteConPilastro, "btnPareteConPilastro")
        Me.btnPareteConPilastro.Name = "btnPareteConPilastro"
        Me.btnPareteConPilastro.SottoTitolo = "Pilastro in parete"
        Me.btnPareteConPilastro.Titolo = "PARETE CON PILASTRO"
        Me.btnPareteConPilastro.Tooltip = ""
        'btnAngoloSporgente
        Me.btnAngoloSporgente.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnAngoloSporgente.Checked = False
        Me.btnAngoloSporgente.Immagine = My.Resources.Resources.pilastro_angolo
        resources.ApplyResources(Me.btnAngoloSporgente, "btnAngoloSporgente")
        Me.btnAngoloSporgente.Name = "btnAngoloSporgente"
        Me.btnAngoloSporgente.SottoTitolo = "Angolo rientrante o sporgente"
        Me.btnAngoloSporgente.Titolo = "ANGOLO FRA PARETI"
        Me.btnAngoloSporgente.Tooltip = ""
        'btnPareteDiversa
        Me.btnPareteDiversa.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteDiversa.Checked = False
        Me.btnPareteDiversa.Immagine = My.Resources.Resources.parete_diversa
        resources.ApplyResources(Me.btnPareteDiversa, "btnPareteDiversa")
        Me.btnPareteDiversa.Name = "btnPareteDiversa"
        Me.btnPareteDiversa.SottoTitolo = "Giunzione fra pareti diverse"
        Me.btnPareteDiversa.Titolo = "PARETI DIVERSE"
        Me.btnPareteDiversa.Tooltip = ""
        'btnAngoloDiverso
        Me.btnAngoloDiverso.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnAngoloDiverso.Checked = False
        Me.btnAngoloDiverso.Immagine = My.Resources.Resources.parete_angolo_diverso
        resources.ApplyResources(Me.btnAngoloDiverso, "btnAngoloDiverso")
        Me.btnAngoloDiverso.Name = "btnAngoloDiverso"
        Me.btnAngoloDiverso.SottoTitolo = "Angolo fra pareti diverse"
        Me.btnAngoloDiverso.Titolo = "ANGOLO PARETI DIVERSE"
        Me.btnAngoloDiverso.Tooltip = ""
        'btnPareteInterna
        Me.btnPareteInterna.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteInterna.Checked = False
        Me.btnPareteInterna.Immagine = My.Resources.Resources.parete_
        resources.ApplyResources(Me.btnPareteInterna, "btnPareteInterna")
        Me.btnPareteInterna.Name = "btnPareteInterna"
        Me.btnPareteInterna.SottoTitolo = "Parete interna su parete esterna"
        Me.btnPareteInterna.Titolo = "PARETE INTERNA"
        Me.btnPareteInterna.Tooltip = ""
        'btnPareteConSolaio
        Me.btnPareteConSolaio.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteConSolaio.Checked = False
        Me.btnPareteConSolaio.Immagine = My.Resources.Resources.solaio
        resources.ApplyResources(Me.btnPareteConSolaio, "btnPareteConSolaio")
        Me.btnPareteConSolaio.Name = "btnPareteConSolaio"
        Me.btnPareteConSolaio.SottoTitolo = "Giunzione parete - solaio"
        Me.btnPareteConSolaio.Titolo = "PARETE - SOLAIO"
        Me.btnPareteConSolaio.Tooltip = ""
        'btnPavimentoSuTerreno
        Me.btnPavimentoSuTerreno.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPavimentoSuTerreno.Checked = False
        Me.btnPavimentoSuTerreno.Immagine = My.Resources.Resources.terreno_
        resources.ApplyResources(Me.btnPavimentoSuTerreno, "btnPavimentoSuTerreno")
        Me.btnPavimentoSuTerreno.Name = "btnPavimentoSuTerreno"
        Me.btnPavimentoSuTerreno.SottoTitolo = "Pavimento su terreno"
        Me.btnPavimentoSuTerreno.Titolo = "PAVIMENTO SU TERRENO"
        Me.btnPavimentoSuTerreno.Tooltip = ""
        'btnSolaioBalcone
        Me.btnSolaioBalcone.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnSolaioBalcone.Checked = False
        Me.btnSolaioBalcone.Immagine = My.Resources.Resources.solaio_balcone
        resources.ApplyResources(Me.btnSolaioBalcone, "btnSolaioBalcone")
        Me.btnSolaioBalcone.Name = "btnSolaioBalcone"
        Me.btnSolaioBalcone.SottoTitolo = "Parete-solaio con balcone"
        Me.btnSolaioBalcone.Titolo = "PARETE - SOLAIO - BALCONE"
        Me.btnSolaioBalcone.Tooltip = ""
        'btnPareteCoperturaPiana
        Me.btnPareteCoperturaPiana.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteCoperturaPiana.Checked = False
        Me.btnPareteCoperturaPiana.Immagine = My.Resources.Resources.copertura_piana
        resources.ApplyResources(Me.btnPareteCoperturaPiana, "btnPareteCoperturaPiana")
        Me.btnPareteCoperturaPiana.Name = "btnPareteCoperturaPiana"
        Me.btnPareteCoperturaPiana.SottoTitolo = "Parete-copertura piana"
        Me.btnPareteCoperturaPiana.Titolo = "PARETE - COPERTURA PIANA"
        Me.btnPareteCoperturaPiana.Tooltip = ""
        'btnPareteCopertura
        Me.btnPareteCopertura.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteCopertura.Checked = False
        Me.btnPareteCopertura.Immagine = My.Resources.Resources.parete_copertura_
        resources.ApplyResources(Me.btnPareteCopertura, "btnPareteCopertura")
        Me.btnPareteCopertura.Name = "btnPareteCopertura"
        Me.btnPareteCopertura.SottoTitolo = "Giunzione parete - copertura"
        Me.btnPareteCopertura.Titolo = "PARETE-COPERTURA"
        Me.btnPareteCopertura.Tooltip = ""
        'btnPareteSerramento
        Me.btnPareteSerramento.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteSerramento.Checked = False
        Me.btnPareteSerramento.Immagine = My.Resources.Resources.serramento_
        resources.ApplyResources(Me.btnPareteSerramento, "btnPareteSerramento")
        Me.btnPareteSerramento.Name = "btnPareteSerramento"
        Me.btnPareteSerramento.SottoTitolo = "Ponte fra parete e serramento"
        Me.btnPareteSerramento.Titolo = "PARETE-SERRAMENTO"
        Me.btnPareteSerramento.Tooltip = ""
        'btnPareteSerramentoCassonetto
        Me.btnPareteSerramentoCassonetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnPareteSerramentoCassonetto.Checked = False
        Me.btnPareteSerramentoCassonetto.Immagine = My.Resources.Resources.cassonetto
        resources.ApplyResources(Me.btnPareteSerramentoCassonetto, "btnPareteSerramentoCassonetto")
        Me.btnPareteSerramentoCassonetto.Name = "btnPareteSerramentoCassonetto"
        Me.btnPareteSerramentoCassonetto.SottoTitolo = "Giunzione parete - cassonetto"
        Me.btnPareteSerramentoCassonetto.Titolo = "PARETE-CASSONETTO"
        Me.btnPareteSerramentoCassonetto.Tooltip = ""
        'btnCompluvioDispluvio
        Me.btnCompluvioDispluvio.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnCompluvioDispluvio.Checked = False
        Me.btnCompluvioDispluvio.Immagine = My.Resources.Resources.compluvio
        resources.ApplyResources(Me.btnCompluvioDispluvio, "btnCompluvioDispluvio")
        Me.btnCompluvioDispluvio.Name = "btnCompluvioDispluvio"
        Me.btnCompluvioDispluvio.SottoTitolo = "Giunzione fra coperture"
        Me.btnCompluvioDispluvio.Titolo = "DISPLUVIO"
        Me.btnCompluvioDispluvio.Tooltip = ""
        'btnVelux
        Me.btnVelux.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnVelux.Checked = False
        Me.btnVelux.Immagine = My.Resources.Resources.velux
        resources.ApplyResources(Me.btnVelux, "btnVelux")
        Me.btnVelux.Name = "btnVelux"
        Me.btnVelux.SottoTitolo = "Ponte fra copertura e lucernario"
        Me.btnVelux.Titolo = "COPERTURA-LUCERNARIO"
        Me.btnVelux.Tooltip = ""
        'btnImportaDXF
        Me.btnImportaDXF.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.btnImportaDXF.Checked = False
        Me.btnImportaDXF.Immagine = My.Resources.Resources.cad
        resources.ApplyResources(Me.btnImportaDXF, "btnImportaDXF")
        Me.btnImportaDXF.Name = "btnImportaDXF"
        Me.btnImportaDXF.SottoTitolo = "Importa un file dxf o dwg"
        Me.btnImportaDXF.Titolo = "IMPORTA DA CAD"
        Me.btnImportaDXF.Tooltip = ""
        'PanelWait
        Me.PanelWait.BackColor = System.Drawing.Color.White
        Me.PanelWait.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.PanelWait, "PanelWait")
        Me.PanelWait.Name = "PanelWait"
        'Label11
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        'WizardPageStrutturaPrincipale
        resources.ApplyResources(Me.WizardPageStrutturaPrincipale, "WizardPageStrutturaPrincipale")
        Me.WizardPageStrutturaPrincipale.AntiAlias = False
        Me.WizardPageStrutturaPrincipale.Name = "WizardPageStrutturaPrincipale"
        Me.WizardPageStrutturaPrincipale.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStrutturaPrincipale.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageStrutturaPrincipale.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageDimensioniStruttura
        resources.ApplyResources(Me.WizardPageDimensioniStruttura, "WizardPageDimensioniStruttura")
        Me.WizardPageDimensioniStruttura.AntiAlias = False
        Me.WizardPageDimensioniStruttura.Name = "WizardPageDimensioniStruttura"
        Me.WizardPageDimensioniStruttura.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageDimensioniStruttura.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageDimensioniStruttura.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageIsolamentoStruttura
        resources.ApplyResources(Me.WizardPageIsolamentoStruttura, "WizardPageIsolamentoStruttura")
        Me.WizardPageIsolamentoStruttura.AntiAlias = False
        Me.WizardPageIsolamentoStruttura.Name = "WizardPageIsolamentoStruttura"
        Me.WizardPageIsolamentoStruttura.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageIsolamentoStruttura.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageIsolamentoStruttura.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageBalcone
        resources.ApplyResources(Me.WizardPageBalcone, "WizardPageBalcone")
        Me.WizardPageBalcone.AntiAlias = False
        Me.WizardPageBalcone.Name = "WizardPageBalcone"
        Me.WizardPageBalcone.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageBalcone.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageBalcone.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageSerramento
        resources.ApplyResources(Me.WizardPageSerramento, "WizardPageSerramento")
        Me.WizardPageSerramento.AntiAlias = False
        Me.WizardPageSerramento.Name = "WizardPageSerramento"
        Me.WizardPageSerramento.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSerramento.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSerramento.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageCC
        resources.ApplyResources(Me.WizardPageCC, "WizardPageCC")
        Me.WizardPageCC.AntiAlias = False
        Me.WizardPageCC.Name = "WizardPageCC"
        Me.WizardPageCC.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCC.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCC.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageNote
        resources.ApplyResources(Me.WizardPageNote, "WizardPageNote")
        Me.WizardPageNote.AntiAlias = False
        Me.WizardPageNote.Name = "WizardPageNote"
        Me.WizardPageNote.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageNote.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageNote.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageCopertura
        resources.ApplyResources(Me.WizardPageCopertura, "WizardPageCopertura")
        Me.WizardPageCopertura.AntiAlias = False
        Me.WizardPageCopertura.Name = "WizardPageCopertura"
        Me.WizardPageCopertura.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCopertura.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCopertura.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageTerreno
        resources.ApplyResources(Me.WizardPageTerreno, "WizardPageTerreno")
        Me.WizardPageTerreno.AntiAlias = False
        Me.WizardPageTerreno.Name = "WizardPageTerreno"
        Me.WizardPageTerreno.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageTerreno.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageTerreno.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageZNR
        resources.ApplyResources(Me.WizardPageZNR, "WizardPageZNR")
        Me.WizardPageZNR.AntiAlias = False
        Me.WizardPageZNR.Name = "WizardPageZNR"
        Me.WizardPageZNR.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageZNR.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageZNR.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageAngolo
        resources.ApplyResources(Me.WizardPageAngolo, "WizardPageAngolo")
        Me.WizardPageAngolo.AntiAlias = False
        Me.WizardPageAngolo.Name = "WizardPageAngolo"
        Me.WizardPageAngolo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAngolo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageAngolo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageCoperturaPiana
        resources.ApplyResources(Me.WizardPageCoperturaPiana, "WizardPageCoperturaPiana")
        Me.WizardPageCoperturaPiana.AntiAlias = False
        Me.WizardPageCoperturaPiana.Name = "WizardPageCoperturaPiana"
        Me.WizardPageCoperturaPiana.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCoperturaPiana.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageCoperturaPiana.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'WizardPageSerramentoScelta
        resources.ApplyResources(Me.WizardPageSerramentoScelta, "WizardPageSerramentoScelta")
        Me.WizardPageSerramentoScelta.AntiAlias = False
        Me.WizardPageSerramentoScelta.Name = "WizardPageSerramentoScelta"
        Me.WizardPageSerramentoScelta.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSerramentoScelta.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPageSerramentoScelta.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        'LinkLabel1
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabStop = True
        'ButtonItem1
        Me.ButtonItem1.AutoCheckOnClick = True
        Me.ButtonItem1.Image = My.Resources.Resources.pilastro_parete
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        'frmWizard
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Wizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWizard"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPageArchetipi.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.PanelWait.ResumeLayout(False)
        Me.PanelWait.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
