Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
    Me.RibbonBarInvolucro_Tabella.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroEsporta, Me.ItemContainer23, Me.ItemContainer21, Me.ItemContainer22, Me.ItemContainer20, Me.ItemContainer19, Me.btnInvolucro_Wizard})
    Me.RibbonBarInvolucro_Tabella.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarInvolucro_Tabella.Name = "RibbonBarInvolucro_Tabella"
    Me.RibbonBarInvolucro_Tabella.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarInvolucro_Tabella.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarInvolucro_Tabella.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroEsporta
    '
    Me.btnInvolucroEsporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnInvolucroEsporta.Name = "btnInvolucroEsporta"
    Me.btnInvolucroEsporta.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroEsporta, "btnInvolucroEsporta")
    '
    'ItemContainer23
    '
    Me.ItemContainer23.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer23.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer23.BackgroundStyle.BorderLeftWidth = 1
    Me.ItemContainer23.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer23.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
    Me.ItemContainer23.BackgroundStyle.BorderRightWidth = 1
    Me.ItemContainer23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer23.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer23.Name = "ItemContainer23"
    Me.ItemContainer23.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroTabella_Sostituisci, Me.btnInvolucroTabella_Riorienta})
    Me.ItemContainer23.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroTabella_Sostituisci
    '
    Me.btnInvolucroTabella_Sostituisci.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_Sostituisci.Name = "btnInvolucroTabella_Sostituisci"
    Me.btnInvolucroTabella_Sostituisci.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Sostituisci, "btnInvolucroTabella_Sostituisci")
    '
    'btnInvolucroTabella_Riorienta
    '
    Me.btnInvolucroTabella_Riorienta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_Riorienta.Name = "btnInvolucroTabella_Riorienta"
    Me.btnInvolucroTabella_Riorienta.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Riorienta, "btnInvolucroTabella_Riorienta")
    '
    'ItemContainer21
    '
    Me.ItemContainer21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer21.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer21.Name = "ItemContainer21"
    Me.ItemContainer21.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroTabella_Su, Me.btnInvolucroTabella_Giu})
    Me.ItemContainer21.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroTabella_Su
    '
    Me.btnInvolucroTabella_Su.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_Su.Name = "btnInvolucroTabella_Su"
    Me.btnInvolucroTabella_Su.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Su, "btnInvolucroTabella_Su")
    '
    'btnInvolucroTabella_Giu
    '
    Me.btnInvolucroTabella_Giu.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_Giu.Name = "btnInvolucroTabella_Giu"
    Me.btnInvolucroTabella_Giu.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Giu, "btnInvolucroTabella_Giu")
    '
    'ItemContainer22
    '
    Me.ItemContainer22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer22.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer22.Name = "ItemContainer22"
    Me.ItemContainer22.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroTabella_NonDetrai, Me.btnInvolucroTabella_Detrai})
    Me.ItemContainer22.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroTabella_NonDetrai
    '
    Me.btnInvolucroTabella_NonDetrai.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_NonDetrai.Name = "btnInvolucroTabella_NonDetrai"
    Me.btnInvolucroTabella_NonDetrai.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_NonDetrai, "btnInvolucroTabella_NonDetrai")
    '
    'btnInvolucroTabella_Detrai
    '
    Me.btnInvolucroTabella_Detrai.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucroTabella_Detrai.Name = "btnInvolucroTabella_Detrai"
    Me.btnInvolucroTabella_Detrai.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Detrai, "btnInvolucroTabella_Detrai")
    '
    'ItemContainer20
    '
    Me.ItemContainer20.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer20.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer20.BackgroundStyle.BorderLeftWidth = 1
    Me.ItemContainer20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer20.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer20.Name = "ItemContainer20"
    Me.ItemContainer20.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroTabella_Modifica})
    Me.ItemContainer20.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroTabella_Modifica
    '
    Me.btnInvolucroTabella_Modifica.Name = "btnInvolucroTabella_Modifica"
    Me.btnInvolucroTabella_Modifica.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Modifica, "btnInvolucroTabella_Modifica")
    '
    'ItemContainer19
    '
    Me.ItemContainer19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer19.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer19.Name = "ItemContainer19"
    Me.ItemContainer19.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucroTabella_Duplica, Me.btnInvolucroTabella_Elimina})
    Me.ItemContainer19.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucroTabella_Duplica
    '
    Me.btnInvolucroTabella_Duplica.Name = "btnInvolucroTabella_Duplica"
    Me.btnInvolucroTabella_Duplica.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Duplica, "btnInvolucroTabella_Duplica")
    '
    'btnInvolucroTabella_Elimina
    '
    Me.btnInvolucroTabella_Elimina.Name = "btnInvolucroTabella_Elimina"
    Me.btnInvolucroTabella_Elimina.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucroTabella_Elimina, "btnInvolucroTabella_Elimina")
    '
    'btnInvolucro_Wizard
    '
    Me.btnInvolucro_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucro_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnInvolucro_Wizard.Name = "btnInvolucro_Wizard"
    Me.btnInvolucro_Wizard.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucro_Wizard, "btnInvolucro_Wizard")
    '
    'RibbonBarInvolucro_Immissione
    '
    Me.RibbonBarInvolucro_Immissione.AutoOverflowEnabled = True
    Me.RibbonBarInvolucro_Immissione.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarInvolucro_Immissione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarInvolucro_Immissione.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarInvolucro_Immissione, "RibbonBarInvolucro_Immissione")
    Me.RibbonBarInvolucro_Immissione.DragDropSupport = True
    Me.RibbonBarInvolucro_Immissione.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_tabella, Me.btnInvolucro_Disegno, Me.btnInvolucro_Filo})
    Me.RibbonBarInvolucro_Immissione.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarInvolucro_Immissione.Name = "RibbonBarInvolucro_Immissione"
    Me.RibbonBarInvolucro_Immissione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarInvolucro_Immissione.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarInvolucro_Immissione.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnInvolucro_tabella
    '
    Me.btnInvolucro_tabella.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucro_tabella.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnInvolucro_tabella.Name = "btnInvolucro_tabella"
    Me.btnInvolucro_tabella.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucro_tabella, "btnInvolucro_tabella")
    Me.btnInvolucro_tabella.Visible = False
    '
    'btnInvolucro_Disegno
    '
    Me.btnInvolucro_Disegno.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucro_Disegno.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnInvolucro_Disegno.Name = "btnInvolucro_Disegno"
    resources.ApplyResources(Me.btnInvolucro_Disegno, "btnInvolucro_Disegno")
    Me.btnInvolucro_Disegno.SubItemsExpandWidth = 14
    '
    'btnInvolucro_Filo
    '
    Me.btnInvolucro_Filo.AutoExpandOnClick = True
    Me.btnInvolucro_Filo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnInvolucro_Filo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnInvolucro_Filo.Name = "btnInvolucro_Filo"
    Me.btnInvolucro_Filo.ShowSubItems = False
    Me.btnInvolucro_Filo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnInvolucro_Filo_1, Me.btnInvolucro_Filo_2, Me.btnInvolucro_Filo_3})
    Me.btnInvolucro_Filo.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnInvolucro_Filo, "btnInvolucro_Filo")
    '
    'btnInvolucro_Filo_1
    '
    Me.btnInvolucro_Filo_1.Name = "btnInvolucro_Filo_1"
    resources.ApplyResources(Me.btnInvolucro_Filo_1, "btnInvolucro_Filo_1")
    '
    'btnInvolucro_Filo_2
    '
    Me.btnInvolucro_Filo_2.Name = "btnInvolucro_Filo_2"
    resources.ApplyResources(Me.btnInvolucro_Filo_2, "btnInvolucro_Filo_2")
    '
    'btnInvolucro_Filo_3
    '
    Me.btnInvolucro_Filo_3.Name = "btnInvolucro_Filo_3"
    resources.ApplyResources(Me.btnInvolucro_Filo_3, "btnInvolucro_Filo_3")
    '
    'RibbonPanelStrutture
    '
    Me.RibbonPanelStrutture.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonPanelStrutture.Controls.Add(Me.RibbonBarStrutture_Last)
    Me.RibbonPanelStrutture.Controls.Add(Me.RibbonBarStrutture_ArchivioRelazione)
    Me.RibbonPanelStrutture.Controls.Add(Me.RibbonBarStrutture_ArchivioGenerale)
    resources.ApplyResources(Me.RibbonPanelStrutture, "RibbonPanelStrutture")
    Me.RibbonPanelStrutture.Name = "RibbonPanelStrutture"
    Me.RibbonPanelStrutture.StretchLastRibbonBar = True
    Me.RibbonPanelStrutture.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonPanelStrutture.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonPanelStrutture.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'RibbonBarStrutture_Last
    '
    Me.RibbonBarStrutture_Last.AutoOverflowEnabled = True
    Me.RibbonBarStrutture_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_Last.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarStrutture_Last, "RibbonBarStrutture_Last")
    Me.RibbonBarStrutture_Last.DragDropSupport = True
    Me.RibbonBarStrutture_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarStrutture_Last.Name = "RibbonBarStrutture_Last"
    Me.RibbonBarStrutture_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarStrutture_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'RibbonBarStrutture_ArchivioRelazione
    '
    Me.RibbonBarStrutture_ArchivioRelazione.AutoOverflowEnabled = True
    Me.RibbonBarStrutture_ArchivioRelazione.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioRelazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioRelazione.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarStrutture_ArchivioRelazione, "RibbonBarStrutture_ArchivioRelazione")
    Me.RibbonBarStrutture_ArchivioRelazione.DragDropSupport = True
    Me.RibbonBarStrutture_ArchivioRelazione.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Wizard, Me.btnStrutture_Rel_Importa, Me.ItemContainer35, Me.ItemContainer41, Me.ItemContainer42, Me.ItemContainer43, Me.ItemContainer1, Me.ItemContainer36, Me.ItemContainer52, Me.ItemContainer37, Me.btnStrutture_Stampa})
    Me.RibbonBarStrutture_ArchivioRelazione.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarStrutture_ArchivioRelazione.Name = "RibbonBarStrutture_ArchivioRelazione"
    Me.RibbonBarStrutture_ArchivioRelazione.ResizeItemsToFit = False
    Me.RibbonBarStrutture_ArchivioRelazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarStrutture_ArchivioRelazione.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioRelazione.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Wizard
    '
    Me.btnStrutture_Wizard.BeginGroup = True
    Me.btnStrutture_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Wizard.Name = "btnStrutture_Wizard"
    Me.btnStrutture_Wizard.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Wizard, "btnStrutture_Wizard")
    '
    'btnStrutture_Rel_Importa
    '
    Me.btnStrutture_Rel_Importa.BeginGroup = True
    Me.btnStrutture_Rel_Importa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Importa.Name = "btnStrutture_Rel_Importa"
    Me.btnStrutture_Rel_Importa.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Importa, "btnStrutture_Rel_Importa")
    '
    'ItemContainer35
    '
    Me.ItemContainer35.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer35.BackgroundStyle.BorderRightColor = System.Drawing.Color.Silver
    Me.ItemContainer35.BackgroundStyle.BorderRightWidth = 1
    Me.ItemContainer35.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer35.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer35.Name = "ItemContainer35"
    Me.ItemContainer35.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Parete, Me.btnStrutture_Rel_Porta})
    Me.ItemContainer35.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Parete
    '
    Me.btnStrutture_Rel_Parete.BeginGroup = True
    Me.btnStrutture_Rel_Parete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Parete.Name = "btnStrutture_Rel_Parete"
    Me.btnStrutture_Rel_Parete.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Parete, "btnStrutture_Rel_Parete")
    '
    'btnStrutture_Rel_Porta
    '
    Me.btnStrutture_Rel_Porta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Porta.Name = "btnStrutture_Rel_Porta"
    Me.btnStrutture_Rel_Porta.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Porta, "btnStrutture_Rel_Porta")
    '
    'ItemContainer41
    '
    Me.ItemContainer41.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer41.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer41.Name = "ItemContainer41"
    Me.ItemContainer41.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Serramento, Me.btnStrutture_Rel_Pavimento})
    Me.ItemContainer41.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Serramento
    '
    Me.btnStrutture_Rel_Serramento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Serramento.Name = "btnStrutture_Rel_Serramento"
    Me.btnStrutture_Rel_Serramento.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Serramento, "btnStrutture_Rel_Serramento")
    '
    'btnStrutture_Rel_Pavimento
    '
    Me.btnStrutture_Rel_Pavimento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Pavimento.Name = "btnStrutture_Rel_Pavimento"
    Me.btnStrutture_Rel_Pavimento.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Pavimento, "btnStrutture_Rel_Pavimento")
    '
    'ItemContainer42
    '
    Me.ItemContainer42.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer42.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer42.Name = "ItemContainer42"
    Me.ItemContainer42.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Copertura, Me.btnStrutture_Rel_Ponte})
    Me.ItemContainer42.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Copertura
    '
    Me.btnStrutture_Rel_Copertura.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Copertura.Name = "btnStrutture_Rel_Copertura"
    Me.btnStrutture_Rel_Copertura.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Copertura, "btnStrutture_Rel_Copertura")
    '
    'btnStrutture_Rel_Ponte
    '
    Me.btnStrutture_Rel_Ponte.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Ponte.Name = "btnStrutture_Rel_Ponte"
    Me.btnStrutture_Rel_Ponte.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Ponte, "btnStrutture_Rel_Ponte")
    '
    'ItemContainer43
    '
    Me.ItemContainer43.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer43.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer43.Name = "ItemContainer43"
    Me.ItemContainer43.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Vetro, Me.btnStrutture_Rel_SuTerreno})
    Me.ItemContainer43.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Vetro
    '
    Me.btnStrutture_Rel_Vetro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Vetro.Name = "btnStrutture_Rel_Vetro"
    Me.btnStrutture_Rel_Vetro.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Vetro, "btnStrutture_Rel_Vetro")
    '
    'btnStrutture_Rel_SuTerreno
    '
    Me.btnStrutture_Rel_SuTerreno.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_SuTerreno.Name = "btnStrutture_Rel_SuTerreno"
    Me.btnStrutture_Rel_SuTerreno.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_SuTerreno, "btnStrutture_Rel_SuTerreno")
    '
    'ItemContainer1
    '
    Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer1.Name = "ItemContainer1"
    Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Cassonetto})
    Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Cassonetto
    '
    Me.btnStrutture_Rel_Cassonetto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Cassonetto.Name = "btnStrutture_Rel_Cassonetto"
    Me.btnStrutture_Rel_Cassonetto.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Rel_Cassonetto, "btnStrutture_Rel_Cassonetto")
    '
    'ItemContainer36
    '
    Me.ItemContainer36.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer36.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer36.BackgroundStyle.BorderLeftWidth = 1
    Me.ItemContainer36.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer36.MinimumSize = New System.Drawing.Size(20, 0)
    Me.ItemContainer36.Name = "ItemContainer36"
    Me.ItemContainer36.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Rel_Modifica, Me.btnStrutture_Rel_Elimina, Me.btnStrutture_Rel_Duplica})
    Me.ItemContainer36.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Rel_Modifica
    '
    Me.btnStrutture_Rel_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Modifica.Name = "btnStrutture_Rel_Modifica"
    Me.btnStrutture_Rel_Modifica.SubItemsExpandWidth = 14
    '
    'btnStrutture_Rel_Elimina
    '
    Me.btnStrutture_Rel_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Elimina.Name = "btnStrutture_Rel_Elimina"
    Me.btnStrutture_Rel_Elimina.SubItemsExpandWidth = 14
    '
    'btnStrutture_Rel_Duplica
    '
    Me.btnStrutture_Rel_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Rel_Duplica.Name = "btnStrutture_Rel_Duplica"
    Me.btnStrutture_Rel_Duplica.SubItemsExpandWidth = 14
    '
    'ItemContainer52
    '
    Me.ItemContainer52.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer52.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer52.MinimumSize = New System.Drawing.Size(20, 0)
    Me.ItemContainer52.Name = "ItemContainer52"
    Me.ItemContainer52.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'ItemContainer37
    '
    Me.ItemContainer37.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer37.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer37.BackgroundStyle.BorderLeftWidth = 1
    Me.ItemContainer37.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer37.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer37.Name = "ItemContainer37"
    Me.ItemContainer37.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Opzioni})
    Me.ItemContainer37.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Opzioni
    '
    Me.btnStrutture_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnStrutture_Opzioni.Name = "btnStrutture_Opzioni"
    Me.btnStrutture_Opzioni.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkStrutture_Blu, Me.chkStrutture_Copia, Me.btnStrutture_SincroMateriali})
    Me.btnStrutture_Opzioni.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Opzioni, "btnStrutture_Opzioni")
    '
    'chkStrutture_Blu
    '
    Me.chkStrutture_Blu.Name = "chkStrutture_Blu"
    resources.ApplyResources(Me.chkStrutture_Blu, "chkStrutture_Blu")
    '
    'chkStrutture_Copia
    '
    Me.chkStrutture_Copia.Name = "chkStrutture_Copia"
    resources.ApplyResources(Me.chkStrutture_Copia, "chkStrutture_Copia")
    '
    'btnStrutture_SincroMateriali
    '
    Me.btnStrutture_SincroMateriali.Name = "btnStrutture_SincroMateriali"
    resources.ApplyResources(Me.btnStrutture_SincroMateriali, "btnStrutture_SincroMateriali")
    '
    'btnStrutture_Stampa
    '
    Me.btnStrutture_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnStrutture_Stampa.Name = "btnStrutture_Stampa"
    Me.btnStrutture_Stampa.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Stampa, "btnStrutture_Stampa")
    '
    'RibbonBarStrutture_ArchivioGenerale
    '
    Me.RibbonBarStrutture_ArchivioGenerale.AutoOverflowEnabled = True
    Me.RibbonBarStrutture_ArchivioGenerale.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioGenerale.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioGenerale.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarStrutture_ArchivioGenerale, "RibbonBarStrutture_ArchivioGenerale")
    Me.RibbonBarStrutture_ArchivioGenerale.DragDropSupport = True
    Me.RibbonBarStrutture_ArchivioGenerale.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Gen_Preferite, Me.btnStrutture_Gen_Archivio, Me.btnStrutture_Gen_Nuovo, Me.ItemContainer34, Me.ItemContainer51})
    Me.RibbonBarStrutture_ArchivioGenerale.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarStrutture_ArchivioGenerale.Name = "RibbonBarStrutture_ArchivioGenerale"
    Me.RibbonBarStrutture_ArchivioGenerale.ResizeItemsToFit = False
    Me.RibbonBarStrutture_ArchivioGenerale.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarStrutture_ArchivioGenerale.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarStrutture_ArchivioGenerale.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Gen_Preferite
    '
    Me.btnStrutture_Gen_Preferite.AutoCheckOnClick = True
    Me.btnStrutture_Gen_Preferite.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Preferite.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnStrutture_Gen_Preferite.Name = "btnStrutture_Gen_Preferite"
    Me.btnStrutture_Gen_Preferite.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Preferite, "btnStrutture_Gen_Preferite")
    '
    'btnStrutture_Gen_Archivio
    '
    Me.btnStrutture_Gen_Archivio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Archivio.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnStrutture_Gen_Archivio.Name = "btnStrutture_Gen_Archivio"
    Me.btnStrutture_Gen_Archivio.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Archivio, "btnStrutture_Gen_Archivio")
    '
    'btnStrutture_Gen_Nuovo
    '
    Me.btnStrutture_Gen_Nuovo.AutoExpandOnClick = True
    Me.btnStrutture_Gen_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnStrutture_Gen_Nuovo.Name = "btnStrutture_Gen_Nuovo"
    Me.btnStrutture_Gen_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Gen_Parete, Me.btnStrutture_Gen_Pavimento, Me.btnStrutture_Gen_Copertura, Me.btnStrutture_Gen_Porta, Me.btnStrutture_Gen_Serramento, Me.btnStrutture_Gen_Vetro, Me.btnStrutture_Gen_Cassonetto, Me.btnStrutture_Gen_Ponte, Me.btnStrutture_Materiali_Materiali})
    Me.btnStrutture_Gen_Nuovo.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Nuovo, "btnStrutture_Gen_Nuovo")
    '
    'btnStrutture_Gen_Parete
    '
    Me.btnStrutture_Gen_Parete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Parete.Name = "btnStrutture_Gen_Parete"
    Me.btnStrutture_Gen_Parete.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Parete, "btnStrutture_Gen_Parete")
    '
    'btnStrutture_Gen_Pavimento
    '
    Me.btnStrutture_Gen_Pavimento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Pavimento.Name = "btnStrutture_Gen_Pavimento"
    Me.btnStrutture_Gen_Pavimento.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Pavimento, "btnStrutture_Gen_Pavimento")
    '
    'btnStrutture_Gen_Copertura
    '
    Me.btnStrutture_Gen_Copertura.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Copertura.Name = "btnStrutture_Gen_Copertura"
    Me.btnStrutture_Gen_Copertura.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Copertura, "btnStrutture_Gen_Copertura")
    '
    'btnStrutture_Gen_Porta
    '
    Me.btnStrutture_Gen_Porta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Porta.Name = "btnStrutture_Gen_Porta"
    Me.btnStrutture_Gen_Porta.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Porta, "btnStrutture_Gen_Porta")
    '
    'btnStrutture_Gen_Serramento
    '
    Me.btnStrutture_Gen_Serramento.BeginGroup = True
    Me.btnStrutture_Gen_Serramento.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Serramento.Name = "btnStrutture_Gen_Serramento"
    Me.btnStrutture_Gen_Serramento.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Serramento, "btnStrutture_Gen_Serramento")
    '
    'btnStrutture_Gen_Vetro
    '
    Me.btnStrutture_Gen_Vetro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Vetro.Name = "btnStrutture_Gen_Vetro"
    Me.btnStrutture_Gen_Vetro.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Vetro, "btnStrutture_Gen_Vetro")
    '
    'btnStrutture_Gen_Cassonetto
    '
    Me.btnStrutture_Gen_Cassonetto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Cassonetto.Name = "btnStrutture_Gen_Cassonetto"
    Me.btnStrutture_Gen_Cassonetto.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Cassonetto, "btnStrutture_Gen_Cassonetto")
    '
    'btnStrutture_Gen_Ponte
    '
    Me.btnStrutture_Gen_Ponte.BeginGroup = True
    Me.btnStrutture_Gen_Ponte.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Ponte.Name = "btnStrutture_Gen_Ponte"
    Me.btnStrutture_Gen_Ponte.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnStrutture_Gen_Ponte, "btnStrutture_Gen_Ponte")
    '
    'btnStrutture_Materiali_Materiali
    '
    Me.btnStrutture_Materiali_Materiali.BeginGroup = True
    Me.btnStrutture_Materiali_Materiali.Name = "btnStrutture_Materiali_Materiali"
    resources.ApplyResources(Me.btnStrutture_Materiali_Materiali, "btnStrutture_Materiali_Materiali")
    '
    'ItemContainer34
    '
    Me.ItemContainer34.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
    Me.ItemContainer34.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
    Me.ItemContainer34.BackgroundStyle.BorderLeftWidth = 1
    Me.ItemContainer34.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer34.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer34.MinimumSize = New System.Drawing.Size(20, 0)
    Me.ItemContainer34.Name = "ItemContainer34"
    Me.ItemContainer34.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Gen_Modifica, Me.btnStrutture_Gen_Elimina})
    Me.ItemContainer34.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Gen_Modifica
    '
    Me.btnStrutture_Gen_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Modifica.Name = "btnStrutture_Gen_Modifica"
    Me.btnStrutture_Gen_Modifica.SubItemsExpandWidth = 14
    '
    'btnStrutture_Gen_Elimina
    '
    Me.btnStrutture_Gen_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Elimina.Name = "btnStrutture_Gen_Elimina"
    Me.btnStrutture_Gen_Elimina.SubItemsExpandWidth = 14
    '
    'ItemContainer51
    '
    Me.ItemContainer51.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer51.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer51.MinimumSize = New System.Drawing.Size(20, 0)
    Me.ItemContainer51.Name = "ItemContainer51"
    Me.ItemContainer51.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStrutture_Gen_Duplica})
    Me.ItemContainer51.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnStrutture_Gen_Duplica
    '
    Me.btnStrutture_Gen_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnStrutture_Gen_Duplica.Name = "btnStrutture_Gen_Duplica"
    Me.btnStrutture_Gen_Duplica.SubItemsExpandWidth = 14
    '
    'RibbonPanelImpianti
    '
    Me.RibbonPanelImpianti.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarSchemaImpianto)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarClimaInvernale_Last)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarCentrali_UTA)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarCentrali_Pannelli)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarCentrali_Accumulo)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarCentrali_PrimarioRISC)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarCentrali_Centrali)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarLT_Bacs)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarLT_Trasporto)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarLT_Illuminazione)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarClimaEstivo_Strumenti)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarACS_SI_W)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarClimaInvernale_SI_H)
    Me.RibbonPanelImpianti.Controls.Add(Me.RibbonBarClimaInvernale_ImpostazioniImpianto)
    resources.ApplyResources(Me.RibbonPanelImpianti, "RibbonPanelImpianti")
    Me.RibbonPanelImpianti.Name = "RibbonPanelImpianti"
    Me.RibbonPanelImpianti.StretchLastRibbonBar = True
    Me.RibbonPanelImpianti.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonPanelImpianti.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonPanelImpianti.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'RibbonBarSchemaImpianto
    '
    Me.RibbonBarSchemaImpianto.AutoOverflowEnabled = True
    Me.RibbonBarSchemaImpianto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarSchemaImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarSchemaImpianto.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarSchemaImpianto, "RibbonBarSchemaImpianto")
    Me.RibbonBarSchemaImpianto.DragDropSupport = True
    Me.RibbonBarSchemaImpianto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarSchemaImpianto.Name = "RibbonBarSchemaImpianto"
    Me.RibbonBarSchemaImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarSchemaImpianto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarSchemaImpianto.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'RibbonBarClimaInvernale_Last
    '
    Me.RibbonBarClimaInvernale_Last.AutoOverflowEnabled = True
    Me.RibbonBarClimaInvernale_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarClimaInvernale_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarClimaInvernale_Last.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarClimaInvernale_Last, "RibbonBarClimaInvernale_Last")
    Me.RibbonBarClimaInvernale_Last.DragDropSupport = True
    Me.RibbonBarClimaInvernale_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarClimaInvernale_Last.Name = "RibbonBarClimaInvernale_Last"
    Me.RibbonBarClimaInvernale_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarClimaInvernale_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarClimaInvernale_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'RibbonBarCentrali_UTA
    '
    Me.RibbonBarCentrali_UTA.AutoOverflowEnabled = True
    Me.RibbonBarCentrali_UTA.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_UTA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_UTA.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarCentrali_UTA, "RibbonBarCentrali_UTA")
    Me.RibbonBarCentrali_UTA.DragDropSupport = True
    Me.RibbonBarCentrali_UTA.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCentrali_UTA_Nuovo, Me.btnCentrali_UTA_Elimina, Me.btnCentrali_UTA_Duplica})
    Me.RibbonBarCentrali_UTA.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarCentrali_UTA.Name = "RibbonBarCentrali_UTA"
    Me.RibbonBarCentrali_UTA.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarCentrali_UTA.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_UTA.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnCentrali_UTA_Nuovo
    '
    Me.btnCentrali_UTA_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_UTA_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_UTA_Nuovo.Name = "btnCentrali_UTA_Nuovo"
    Me.btnCentrali_UTA_Nuovo.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_UTA_Nuovo, "btnCentrali_UTA_Nuovo")
    '
    'btnCentrali_UTA_Elimina
    '
    Me.btnCentrali_UTA_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_UTA_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_UTA_Elimina.Name = "btnCentrali_UTA_Elimina"
    Me.btnCentrali_UTA_Elimina.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_UTA_Elimina, "btnCentrali_UTA_Elimina")
    '
    'btnCentrali_UTA_Duplica
    '
    Me.btnCentrali_UTA_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_UTA_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_UTA_Duplica.Name = "btnCentrali_UTA_Duplica"
    Me.btnCentrali_UTA_Duplica.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_UTA_Duplica, "btnCentrali_UTA_Duplica")
    '
    'RibbonBarCentrali_Pannelli
    '
    Me.RibbonBarCentrali_Pannelli.AutoOverflowEnabled = True
    Me.RibbonBarCentrali_Pannelli.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Pannelli.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Pannelli.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarCentrali_Pannelli, "RibbonBarCentrali_Pannelli")
    Me.RibbonBarCentrali_Pannelli.DragDropSupport = True
    Me.RibbonBarCentrali_Pannelli.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCentrali_Pannelli_Nuovo, Me.btnCentrali_Pannelli_Elimina, Me.btnCentrali_Pannelli_Duplica})
    Me.RibbonBarCentrali_Pannelli.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarCentrali_Pannelli.Name = "RibbonBarCentrali_Pannelli"
    Me.RibbonBarCentrali_Pannelli.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarCentrali_Pannelli.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Pannelli.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnCentrali_Pannelli_Nuovo
    '
    Me.btnCentrali_Pannelli_Nuovo.AutoExpandOnClick = True
    Me.btnCentrali_Pannelli_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Pannelli_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Pannelli_Nuovo.Name = "btnCentrali_Pannelli_Nuovo"
    Me.btnCentrali_Pannelli_Nuovo.ShowSubItems = False
    Me.btnCentrali_Pannelli_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCentrali_Pannelli_Nuovo_Solare, Me.btnCentrali_Pannelli_Nuovo_Foto, Me.btnCentrali_Pannelli_Nuovo_MiniEolico})
    Me.btnCentrali_Pannelli_Nuovo.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Pannelli_Nuovo, "btnCentrali_Pannelli_Nuovo")
    '
    'btnCentrali_Pannelli_Nuovo_Solare
    '
    Me.btnCentrali_Pannelli_Nuovo_Solare.Name = "btnCentrali_Pannelli_Nuovo_Solare"
    resources.ApplyResources(Me.btnCentrali_Pannelli_Nuovo_Solare, "btnCentrali_Pannelli_Nuovo_Solare")
    '
    'btnCentrali_Pannelli_Nuovo_Foto
    '
    Me.btnCentrali_Pannelli_Nuovo_Foto.BeginGroup = True
    Me.btnCentrali_Pannelli_Nuovo_Foto.Name = "btnCentrali_Pannelli_Nuovo_Foto"
    resources.ApplyResources(Me.btnCentrali_Pannelli_Nuovo_Foto, "btnCentrali_Pannelli_Nuovo_Foto")
    '
    'btnCentrali_Pannelli_Nuovo_MiniEolico
    '
    Me.btnCentrali_Pannelli_Nuovo_MiniEolico.Name = "btnCentrali_Pannelli_Nuovo_MiniEolico"
    resources.ApplyResources(Me.btnCentrali_Pannelli_Nuovo_MiniEolico, "btnCentrali_Pannelli_Nuovo_MiniEolico")
    '
    'btnCentrali_Pannelli_Elimina
    '
    Me.btnCentrali_Pannelli_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Pannelli_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Pannelli_Elimina.Name = "btnCentrali_Pannelli_Elimina"
    Me.btnCentrali_Pannelli_Elimina.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Pannelli_Elimina, "btnCentrali_Pannelli_Elimina")
    '
    'btnCentrali_Pannelli_Duplica
    '
    Me.btnCentrali_Pannelli_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Pannelli_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Pannelli_Duplica.Name = "btnCentrali_Pannelli_Duplica"
    Me.btnCentrali_Pannelli_Duplica.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Pannelli_Duplica, "btnCentrali_Pannelli_Duplica")
    '
    'RibbonBarCentrali_Accumulo
    '
    Me.RibbonBarCentrali_Accumulo.AutoOverflowEnabled = True
    Me.RibbonBarCentrali_Accumulo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Accumulo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Accumulo.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarCentrali_Accumulo, "RibbonBarCentrali_Accumulo")
    Me.RibbonBarCentrali_Accumulo.DragDropSupport = True
    Me.RibbonBarCentrali_Accumulo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCentrali_Accumulo_Nuovo, Me.btnCentrali_Accumulo_Elimina, Me.btnCentrali_Accumulo_Duplica})
    Me.RibbonBarCentrali_Accumulo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarCentrali_Accumulo.Name = "RibbonBarCentrali_Accumulo"
    Me.RibbonBarCentrali_Accumulo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarCentrali_Accumulo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_Accumulo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnCentrali_Accumulo_Nuovo
    '
    Me.btnCentrali_Accumulo_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Accumulo_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Accumulo_Nuovo.Name = "btnCentrali_Accumulo_Nuovo"
    Me.btnCentrali_Accumulo_Nuovo.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Accumulo_Nuovo, "btnCentrali_Accumulo_Nuovo")
    '
    'btnCentrali_Accumulo_Elimina
    '
    Me.btnCentrali_Accumulo_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Accumulo_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Accumulo_Elimina.Name = "btnCentrali_Accumulo_Elimina"
    Me.btnCentrali_Accumulo_Elimina.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Accumulo_Elimina, "btnCentrali_Accumulo_Elimina")
    '
    'btnCentrali_Accumulo_Duplica
    '
    Me.btnCentrali_Accumulo_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnCentrali_Accumulo_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnCentrali_Accumulo_Duplica.Name = "btnCentrali_Accumulo_Duplica"
    Me.btnCentrali_Accumulo_Duplica.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnCentrali_Accumulo_Duplica, "btnCentrali_Accumulo_Duplica")
    '
    'RibbonBarCentrali_PrimarioRISC
    '
    Me.RibbonBarCentrali_PrimarioRISC.AutoOverflowEnabled = True
    Me.RibbonBarCentrali_PrimarioRISC.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_PrimarioRISC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_PrimarioRISC.ContainerControlProcessDialogKey = True
    resources.ApplyResources(Me.RibbonBarCentrali_PrimarioRISC, "RibbonBarCentrali_PrimarioRISC")
    Me.RibbonBarCentrali_PrimarioRISC.DragDropSupport = True
    Me.RibbonBarCentrali_PrimarioRISC.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7, Me.ItemContainer45, Me.ItemContainer46, Me.ItemContainer16, Me.ItemContainer10})
    Me.RibbonBarCentrali_PrimarioRISC.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
    Me.RibbonBarCentrali_PrimarioRISC.Name = "RibbonBarCentrali_PrimarioRISC"
    Me.RibbonBarCentrali_PrimarioRISC.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.RibbonBarCentrali_PrimarioRISC.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.RibbonBarCentrali_PrimarioRISC.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'ItemContainer7
    '
    Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer7.Name = "ItemContainer7"
    Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_NuovoGeneratoreH})
    Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnImpianto_NuovoGeneratoreH
    '
    Me.btnImpianto_NuovoGeneratoreH.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnImpianto_NuovoGeneratoreH.Image = My.Resources.Resources.lampadina
    Me.btnImpianto_NuovoGeneratoreH.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    Me.btnImpianto_NuovoGeneratoreH.Name = "btnImpianto_NuovoGeneratoreH"
    Me.btnImpianto_NuovoGeneratoreH.SubItemsExpandWidth = 14
    resources.ApplyResources(Me.btnImpianto_NuovoGeneratoreH, "btnImpianto_NuovoGeneratoreH")
    '
    'ItemContainer45
    '
    Me.ItemContainer45.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer45.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer45.Name = "ItemContainer45"
    Me.ItemContainer45.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Prima, Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo})
    Me.ItemContainer45.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnImpianto_PrimarioGeneratoreRiscaldamento_Prima
    '
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Name = "btnImpianto_PrimarioGeneratoreRiscaldamento_Prima"
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.SubItemsExpandWidth = 14
    '
    'btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo
    '
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Name = "btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo"
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.SubItemsExpandWidth = 14
    '
    'ItemContainer46
    '
    Me.ItemContainer46.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer46.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer46.Name = "ItemContainer46"
    Me.ItemContainer46.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina, Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica})
    Me.ItemContainer46.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina
    '
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Name = "btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina"
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.SubItemsExpandWidth = 14
    '
    'btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica
    '
    Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    End Sub

End Class
