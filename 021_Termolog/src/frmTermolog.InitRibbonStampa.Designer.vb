Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        Me.RibbonBarCalcolo_Diagnosi.DragDropSupport = True
        Me.RibbonBarCalcolo_Diagnosi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_EnergyGap, Me.btnCalcolo_Diagnosi})
        Me.RibbonBarCalcolo_Diagnosi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Diagnosi.Name = "RibbonBarCalcolo_Diagnosi"
        Me.RibbonBarCalcolo_Diagnosi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarCalcolo_Diagnosi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Diagnosi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo_EnergyGap
        '
        Me.btnCalcolo_EnergyGap.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_EnergyGap.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_EnergyGap.Name = "btnCalcolo_EnergyGap"
        Me.btnCalcolo_EnergyGap.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_EnergyGap, "btnCalcolo_EnergyGap")
        '
        'btnCalcolo_Diagnosi
        '
        Me.btnCalcolo_Diagnosi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Diagnosi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Diagnosi.Name = "btnCalcolo_Diagnosi"
        Me.btnCalcolo_Diagnosi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Diagnosi, "btnCalcolo_Diagnosi")
        '
        'RibbonBarCalcolo_Esportazioni
        '
        Me.RibbonBarCalcolo_Esportazioni.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Esportazioni.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Esportazioni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Esportazioni.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Esportazioni, "RibbonBarCalcolo_Esportazioni")
        Me.RibbonBarCalcolo_Esportazioni.DragDropSupport = True
        Me.RibbonBarCalcolo_Esportazioni.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Esportare, Me.btnCalcolo_EsportaUCREdil})
        Me.RibbonBarCalcolo_Esportazioni.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Esportazioni.Name = "RibbonBarCalcolo_Esportazioni"
        Me.RibbonBarCalcolo_Esportazioni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarCalcolo_Esportazioni.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Esportazioni.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo_Esportare
        '
        Me.btnCalcolo_Esportare.AutoExpandOnClick = True
        Me.btnCalcolo_Esportare.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Esportare.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Esportare.Name = "btnCalcolo_Esportare"
        Me.btnCalcolo_Esportare.ShowSubItems = False
        Me.btnCalcolo_Esportare.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo_Esportare_SACE, Me.btnCalcolo_Esportare_CEER, Me.btnCalcolo_Esportare_Catasto, Me.btnCalcolo_Esportare_CENED20})
        Me.btnCalcolo_Esportare.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Esportare, "btnCalcolo_Esportare")
        '
        'btnCalcolo_Esportare_SACE
        '
        Me.btnCalcolo_Esportare_SACE.Name = "btnCalcolo_Esportare_SACE"
        resources.ApplyResources(Me.btnCalcolo_Esportare_SACE, "btnCalcolo_Esportare_SACE")
        '
        'btnCalcolo_Esportare_CEER
        '
        Me.btnCalcolo_Esportare_CEER.Name = "btnCalcolo_Esportare_CEER"
        resources.ApplyResources(Me.btnCalcolo_Esportare_CEER, "btnCalcolo_Esportare_CEER")
        '
        'btnCalcolo_Esportare_Catasto
        '
        Me.btnCalcolo_Esportare_Catasto.Name = "btnCalcolo_Esportare_Catasto"
        resources.ApplyResources(Me.btnCalcolo_Esportare_Catasto, "btnCalcolo_Esportare_Catasto")
        '
        'btnCalcolo_Esportare_CENED20
        '
        Me.btnCalcolo_Esportare_CENED20.Name = "btnCalcolo_Esportare_CENED20"
        resources.ApplyResources(Me.btnCalcolo_Esportare_CENED20, "btnCalcolo_Esportare_CENED20")
        '
        'btnCalcolo_EsportaUCREdil
        '
        Me.btnCalcolo_EsportaUCREdil.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_EsportaUCREdil.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_EsportaUCREdil.Name = "btnCalcolo_EsportaUCREdil"
        Me.btnCalcolo_EsportaUCREdil.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_EsportaUCREdil, "btnCalcolo_EsportaUCREdil")
        '
        'RibbonBarCalcolo_Calcolo
        '
        Me.RibbonBarCalcolo_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Calcolo, "RibbonBarCalcolo_Calcolo")
        Me.RibbonBarCalcolo_Calcolo.DragDropSupport = True
        Me.RibbonBarCalcolo_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcolo, Me.btnCalcolo_CalcoloCENED2, Me.butCalcolo_Risultati, Me.ItemContainer6, Me.butCalcoloAutomatico, Me.btnCalcolo_SchemaImpianto, Me.btnCalcolo_Motore, Me.btnCalcolo_Esporta, Me.btnCalcolo_Stampa, Me.ItemContainer5})
        Me.RibbonBarCalcolo_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Calcolo.Name = "RibbonBarCalcolo_Calcolo"
        Me.RibbonBarCalcolo_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarCalcolo_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcolo
        '
        Me.btnCalcolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo.Name = "btnCalcolo"
        Me.btnCalcolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo, "btnCalcolo")
        '
        'btnCalcolo_CalcoloCENED2
        '
        Me.btnCalcolo_CalcoloCENED2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_CalcoloCENED2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_CalcoloCENED2.Name = "btnCalcolo_CalcoloCENED2"
        Me.btnCalcolo_CalcoloCENED2.SubItemsExpandWidth = 14
        '
        'butCalcolo_Risultati
        '
        Me.butCalcolo_Risultati.AutoExpandOnClick = True
        Me.butCalcolo_Risultati.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butCalcolo_Risultati.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butCalcolo_Risultati.Name = "butCalcolo_Risultati"
        Me.butCalcolo_Risultati.ShowSubItems = False
        Me.butCalcolo_Risultati.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butCalcolo_RisultatiInvolucro, Me.butCalcolo_RisultatiInvolucroH_2014, Me.butCalcolo_RisultatiInvolucroW_2014, Me.butCalcolo_RisultatiInvolucroC_2014, Me.butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014, Me.butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014, Me.butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014, Me.butCalcolo_RisultatiGenerazione_2014, Me.butCalcolo_RisultatiIlluminazione_2014, Me.butCalcolo_RisultatiEnergiaPrimaria, Me.butCalcolo_RisultatiDettagli_2014, Me.butCalcolo_EdificioRiferimento_Legge90})
        Me.butCalcolo_Risultati.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butCalcolo_Risultati, "butCalcolo_Risultati")
        '
        'butCalcolo_RisultatiInvolucro
        '
        Me.butCalcolo_RisultatiInvolucro.BeginGroup = True
        Me.butCalcolo_RisultatiInvolucro.Name = "butCalcolo_RisultatiInvolucro"
        resources.ApplyResources(Me.butCalcolo_RisultatiInvolucro, "butCalcolo_RisultatiInvolucro")
        '
        'butCalcolo_RisultatiInvolucroH_2014
        '
        Me.butCalcolo_RisultatiInvolucroH_2014.Name = "butCalcolo_RisultatiInvolucroH_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiInvolucroH_2014, "butCalcolo_RisultatiInvolucroH_2014")
        '
        'butCalcolo_RisultatiInvolucroW_2014
        '
        Me.butCalcolo_RisultatiInvolucroW_2014.Name = "butCalcolo_RisultatiInvolucroW_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiInvolucroW_2014, "butCalcolo_RisultatiInvolucroW_2014")
        '
        'butCalcolo_RisultatiInvolucroC_2014
        '
        Me.butCalcolo_RisultatiInvolucroC_2014.Name = "butCalcolo_RisultatiInvolucroC_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiInvolucroC_2014, "butCalcolo_RisultatiInvolucroC_2014")
        '
        'butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014
        '
        Me.butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014.BeginGroup = True
        Me.butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014.Name = "butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014, "butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014")
        '
        'butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014
        '
        Me.butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014.Name = "butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014, "butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014")
        '
        'butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014
        '
        Me.butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014.Name = "butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014, "butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014")
        '
        'butCalcolo_RisultatiGenerazione_2014
        '
        Me.butCalcolo_RisultatiGenerazione_2014.Name = "butCalcolo_RisultatiGenerazione_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiGenerazione_2014, "butCalcolo_RisultatiGenerazione_2014")
        '
        'butCalcolo_RisultatiIlluminazione_2014
        '
        Me.butCalcolo_RisultatiIlluminazione_2014.Name = "butCalcolo_RisultatiIlluminazione_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiIlluminazione_2014, "butCalcolo_RisultatiIlluminazione_2014")
        '
        'butCalcolo_RisultatiEnergiaPrimaria
        '
        Me.butCalcolo_RisultatiEnergiaPrimaria.BeginGroup = True
        Me.butCalcolo_RisultatiEnergiaPrimaria.Name = "butCalcolo_RisultatiEnergiaPrimaria"
        resources.ApplyResources(Me.butCalcolo_RisultatiEnergiaPrimaria, "butCalcolo_RisultatiEnergiaPrimaria")
        '
        'butCalcolo_RisultatiDettagli_2014
        '
        Me.butCalcolo_RisultatiDettagli_2014.Name = "butCalcolo_RisultatiDettagli_2014"
        resources.ApplyResources(Me.butCalcolo_RisultatiDettagli_2014, "butCalcolo_RisultatiDettagli_2014")
        '
        'butCalcolo_EdificioRiferimento_Legge90
        '
        Me.butCalcolo_EdificioRiferimento_Legge90.BeginGroup = True
        Me.butCalcolo_EdificioRiferimento_Legge90.Name = "butCalcolo_EdificioRiferimento_Legge90"
        resources.ApplyResources(Me.butCalcolo_EdificioRiferimento_Legge90, "butCalcolo_EdificioRiferimento_Legge90")
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SwitchButtonItem2, Me.LabelItem2})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'SwitchButtonItem2
        '
        Me.SwitchButtonItem2.ButtonHeight = 20
        Me.SwitchButtonItem2.Name = "SwitchButtonItem2"
        resources.ApplyResources(Me.SwitchButtonItem2, "SwitchButtonItem2")
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        '
        'butCalcoloAutomatico
        '
        Me.butCalcoloAutomatico.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butCalcoloAutomatico.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butCalcoloAutomatico.Name = "butCalcoloAutomatico"
        Me.butCalcoloAutomatico.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butCalcoloAutomatico, "butCalcoloAutomatico")
        '
        'btnCalcolo_SchemaImpianto
        '
        Me.btnCalcolo_SchemaImpianto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_SchemaImpianto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_SchemaImpianto.Name = "btnCalcolo_SchemaImpianto"
        Me.btnCalcolo_SchemaImpianto.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_SchemaImpianto, "btnCalcolo_SchemaImpianto")
        '
        'btnCalcolo_Motore
        '
        Me.btnCalcolo_Motore.BeginGroup = True
        Me.btnCalcolo_Motore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Motore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Motore.Name = "btnCalcolo_Motore"
        Me.btnCalcolo_Motore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Motore, "btnCalcolo_Motore")
        '
        'btnCalcolo_Esporta
        '
        Me.btnCalcolo_Esporta.BeginGroup = True
        Me.btnCalcolo_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Esporta.Name = "btnCalcolo_Esporta"
        Me.btnCalcolo_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Esporta, "btnCalcolo_Esporta")
        '
        'btnCalcolo_Stampa
        '
        Me.btnCalcolo_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCalcolo_Stampa.Name = "btnCalcolo_Stampa"
        Me.btnCalcolo_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Stampa, "btnCalcolo_Stampa")
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemContainer5.BackgroundStyle.BorderLeftColor = System.Drawing.Color.Silver
        Me.ItemContainer5.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonPanelVerifiche
        '
        Me.RibbonPanelVerifiche.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonPanelVerifiche.Controls.Add(Me.RibbonBarVerifiche_Last)
        Me.RibbonPanelVerifiche.Controls.Add(Me.RibbonBarVerifiche_Strumenti)
        Me.RibbonPanelVerifiche.Controls.Add(Me.RibbonBarVerifiche_Verifica)
        resources.ApplyResources(Me.RibbonPanelVerifiche, "RibbonPanelVerifiche")
        Me.RibbonPanelVerifiche.Name = "RibbonPanelVerifiche"
        Me.RibbonPanelVerifiche.StretchLastRibbonBar = True
        Me.RibbonPanelVerifiche.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelVerifiche.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelVerifiche.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarVerifiche_Last
        '
        Me.RibbonBarVerifiche_Last.AutoOverflowEnabled = True
        Me.RibbonBarVerifiche_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarVerifiche_Last, "RibbonBarVerifiche_Last")
        Me.RibbonBarVerifiche_Last.DragDropSupport = True
        Me.RibbonBarVerifiche_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarVerifiche_Last.Name = "RibbonBarVerifiche_Last"
        Me.RibbonBarVerifiche_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarVerifiche_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarVerifiche_Strumenti
        '
        Me.RibbonBarVerifiche_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarVerifiche_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarVerifiche_Strumenti, "RibbonBarVerifiche_Strumenti")
        Me.RibbonBarVerifiche_Strumenti.DragDropSupport = True
        Me.RibbonBarVerifiche_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnVerifiche_Opzioni, Me.btnVerifiche_Motore, Me.btnVerifiche_Esporta, Me.btnVerifiche_Stampa, Me.btnVerifica_Compensi})
        Me.RibbonBarVerifiche_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarVerifiche_Strumenti.Name = "RibbonBarVerifiche_Strumenti"
        Me.RibbonBarVerifiche_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarVerifiche_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnVerifiche_Opzioni
        '
        Me.btnVerifiche_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifiche_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifiche_Opzioni.Name = "btnVerifiche_Opzioni"
        Me.btnVerifiche_Opzioni.ShowSubItems = False
        Me.btnVerifiche_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifiche_Opzioni, "btnVerifiche_Opzioni")
        '
        'btnVerifiche_Motore
        '
        Me.btnVerifiche_Motore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifiche_Motore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifiche_Motore.Name = "btnVerifiche_Motore"
        Me.btnVerifiche_Motore.ShowSubItems = False
        Me.btnVerifiche_Motore.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifiche_Motore, "btnVerifiche_Motore")
        '
        'btnVerifiche_Esporta
        '
        Me.btnVerifiche_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifiche_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifiche_Esporta.Name = "btnVerifiche_Esporta"
        Me.btnVerifiche_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnVerifiche_EsportazioneSingola, Me.btnVerifiche_EsportazioneCompleta})
        Me.btnVerifiche_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifiche_Esporta, "btnVerifiche_Esporta")
        '
        'btnVerifiche_EsportazioneSingola
        '
        Me.btnVerifiche_EsportazioneSingola.Name = "btnVerifiche_EsportazioneSingola"
        resources.ApplyResources(Me.btnVerifiche_EsportazioneSingola, "btnVerifiche_EsportazioneSingola")
        '
        'btnVerifiche_EsportazioneCompleta
        '
        Me.btnVerifiche_EsportazioneCompleta.Name = "btnVerifiche_EsportazioneCompleta"
        resources.ApplyResources(Me.btnVerifiche_EsportazioneCompleta, "btnVerifiche_EsportazioneCompleta")
        '
        'btnVerifiche_Stampa
        '
        Me.btnVerifiche_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifiche_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifiche_Stampa.Name = "btnVerifiche_Stampa"
        Me.btnVerifiche_Stampa.ShowSubItems = False
        Me.btnVerifiche_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifiche_Stampa, "btnVerifiche_Stampa")
        '
        'btnVerifica_Compensi
        '
        Me.btnVerifica_Compensi.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifica_Compensi.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifica_Compensi.Name = "btnVerifica_Compensi"
        Me.btnVerifica_Compensi.ShowSubItems = False
        Me.btnVerifica_Compensi.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifica_Compensi, "btnVerifica_Compensi")
        Me.btnVerifica_Compensi.Visible = False
        '
        'RibbonBarVerifiche_Verifica
        '
        Me.RibbonBarVerifiche_Verifica.AutoOverflowEnabled = True
        Me.RibbonBarVerifiche_Verifica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Verifica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Verifica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarVerifiche_Verifica, "RibbonBarVerifiche_Verifica")
        Me.RibbonBarVerifiche_Verifica.DragDropSupport = True
        Me.RibbonBarVerifiche_Verifica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnVerifica, Me.btnDetrazioni, Me.btnValutazioneBonus})
        Me.RibbonBarVerifiche_Verifica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarVerifiche_Verifica.Name = "RibbonBarVerifiche_Verifica"
        Me.RibbonBarVerifiche_Verifica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarVerifiche_Verifica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarVerifiche_Verifica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnVerifica
        '
        Me.btnVerifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnVerifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnVerifica.Name = "btnVerifica"
        Me.btnVerifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnVerifica, "btnVerifica")
        '
        'btnDetrazioni
        '
        Me.btnDetrazioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnDetrazioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnDetrazioni.Name = "btnDetrazioni"
        Me.btnDetrazioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnDetrazioni, "btnDetrazioni")
        '
        'btnValutazioneBonus
        '
        Me.btnValutazioneBonus.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnValutazioneBonus.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnValutazioneBonus.Name = "btnValutazioneBonus"
        Me.btnValutazioneBonus.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnValutazioneBonus, "btnValutazioneBonus")
        '
        'RibbonPanelStampa
        '
        Me.RibbonPanelStampa.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Last)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Schedulog)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Strumenti)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Computi)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_SingoleStrutture)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_StampeACE)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_StampeRelazionni)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_RelazioneDiagnosiEnergetica)
        Me.RibbonPanelStampa.Controls.Add(Me.RibbonBarStampa_Superbonus)
        resources.ApplyResources(Me.RibbonPanelStampa, "RibbonPanelStampa")
        Me.RibbonPanelStampa.Name = "RibbonPanelStampa"
        Me.RibbonPanelStampa.StretchLastRibbonBar = True
        Me.RibbonPanelStampa.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelStampa.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelStampa.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Last
        '
        Me.RibbonBarStampa_Last.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Last, "RibbonBarStampa_Last")
        Me.RibbonBarStampa_Last.DragDropSupport = True
        Me.RibbonBarStampa_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Last.Name = "RibbonBarStampa_Last"
        Me.RibbonBarStampa_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarStampa_Schedulog
        '
        Me.RibbonBarStampa_Schedulog.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Schedulog.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Schedulog.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Schedulog.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Schedulog, "RibbonBarStampa_Schedulog")
        Me.RibbonBarStampa_Schedulog.DragDropSupport = True
        Me.RibbonBarStampa_Schedulog.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_Schedulog, Me.butStampe_Acustilog})
        Me.RibbonBarStampa_Schedulog.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Schedulog.Name = "RibbonBarStampa_Schedulog"
        Me.RibbonBarStampa_Schedulog.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_Schedulog.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Schedulog.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampe_Schedulog
        '
        Me.butStampe_Schedulog.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Schedulog.Name = "butStampe_Schedulog"
        Me.butStampe_Schedulog.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Schedulog, "butStampe_Schedulog")
        '
        'butStampe_Acustilog
        '
        Me.butStampe_Acustilog.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Acustilog.Name = "butStampe_Acustilog"
        Me.butStampe_Acustilog.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Acustilog, "butStampe_Acustilog")
        '
        'RibbonBarStampa_Strumenti
        '
        Me.RibbonBarStampa_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Strumenti, "RibbonBarStampa_Strumenti")
        Me.RibbonBarStampa_Strumenti.DragDropSupport = True
        Me.RibbonBarStampa_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Modifica, Me.btnStampa_Salva, Me.btnStampa_Esporta, Me.btnStampa_Elimina, Me.btnStampa_Stampa, Me.btnStampa_3D, Me.butStampa_Stile, Me.butStampa_Opzioni})
        Me.RibbonBarStampa_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Strumenti.Name = "RibbonBarStampa_Strumenti"
        Me.RibbonBarStampa_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStampa_Modifica
        '
        Me.btnStampa_Modifica.AutoCheckOnClick = True
        Me.btnStampa_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Modifica.Name = "btnStampa_Modifica"
        Me.btnStampa_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Modifica, "btnStampa_Modifica")
        '
        'btnStampa_Salva
        '
        Me.btnStampa_Salva.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Salva.Enabled = False
        Me.btnStampa_Salva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Salva.Name = "btnStampa_Salva"
        Me.btnStampa_Salva.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Salva, "btnStampa_Salva")
        '
        'btnStampa_Esporta
        '
        Me.btnStampa_Esporta.AutoExpandOnClick = True
        Me.btnStampa_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Esporta.Name = "btnStampa_Esporta"
        Me.btnStampa_Esporta.ShowSubItems = False
        Me.btnStampa_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Esporta_DOC, Me.btnStampa_Esporta_PDF})
        Me.btnStampa_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Esporta, "btnStampa_Esporta")
        '
        'btnStampa_Esporta_DOC
        '
        Me.btnStampa_Esporta_DOC.Name = "btnStampa_Esporta_DOC"
        resources.ApplyResources(Me.btnStampa_Esporta_DOC, "btnStampa_Esporta_DOC")
        '
        'btnStampa_Esporta_PDF
        '
        Me.btnStampa_Esporta_PDF.Name = "btnStampa_Esporta_PDF"
        resources.ApplyResources(Me.btnStampa_Esporta_PDF, "btnStampa_Esporta_PDF")
        '
        'btnStampa_Elimina
        '
        Me.btnStampa_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Elimina.Name = "btnStampa_Elimina"
        Me.btnStampa_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Elimina, "btnStampa_Elimina")
        '
        'btnStampa_Stampa
        '
        Me.btnStampa_Stampa.BeginGroup = True
        Me.btnStampa_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_Stampa.Name = "btnStampa_Stampa"
        Me.btnStampa_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_Stampa, "btnStampa_Stampa")
        '
        'btnStampa_3D
        '
        Me.btnStampa_3D.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnStampa_3D.Name = "btnStampa_3D"
        Me.btnStampa_3D.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_3D, "btnStampa_3D")
        '
        'butStampa_Stile
        '
        Me.butStampa_Stile.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampa_Stile.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa_Stile.Name = "butStampa_Stile"
        Me.butStampa_Stile.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa_Stile, "butStampa_Stile")
        '
        'butStampa_Opzioni
        '
        Me.butStampa_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampa_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa_Opzioni.Name = "butStampa_Opzioni"
        Me.butStampa_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampa_Opzioni, "butStampa_Opzioni")
        '
        'RibbonBarStampa_Computi
        '
        Me.RibbonBarStampa_Computi.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Computi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Computi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Computi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Computi, "RibbonBarStampa_Computi")
        Me.RibbonBarStampa_Computi.DragDropSupport = True
        Me.RibbonBarStampa_Computi.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_CIC})
        Me.RibbonBarStampa_Computi.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Computi.Name = "RibbonBarStampa_Computi"
        Me.RibbonBarStampa_Computi.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_Computi.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Computi.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampe_CIC
        '
        Me.butStampe_CIC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_CIC.Name = "butStampe_CIC"
        Me.butStampe_CIC.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_CIC, "butStampe_CIC")
        '
        'RibbonBarStampa_SingoleStrutture
        '
        Me.RibbonBarStampa_SingoleStrutture.AutoOverflowEnabled = True
        Me.RibbonBarStampa_SingoleStrutture.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_SingoleStrutture.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_SingoleStrutture.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_SingoleStrutture, "RibbonBarStampa_SingoleStrutture")
        Me.RibbonBarStampa_SingoleStrutture.DragDropSupport = True
        Me.RibbonBarStampa_SingoleStrutture.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampaStruttura})
        Me.RibbonBarStampa_SingoleStrutture.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_SingoleStrutture.Name = "RibbonBarStampa_SingoleStrutture"
        Me.RibbonBarStampa_SingoleStrutture.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_SingoleStrutture.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_SingoleStrutture.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampaStruttura
        '
        Me.butStampaStruttura.AutoExpandOnClick = True
        Me.butStampaStruttura.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampaStruttura.Name = "butStampaStruttura"
        Me.butStampaStruttura.ShowSubItems = False
        Me.butStampaStruttura.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampe_DettaglioIsolamento, Me.butStampe_AnalisiDinamica, Me.butStampe_Progetto_Invernale, Me.butStampe_Progetto_Estivo, Me.butStampe_Illuminazione, Me.btnStampe_Modello, Me.btnStampe_Verbale})
        Me.butStampaStruttura.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampaStruttura, "butStampaStruttura")
        '
        'btnStampe_DettaglioIsolamento
        '
        Me.btnStampe_DettaglioIsolamento.Name = "btnStampe_DettaglioIsolamento"
        resources.ApplyResources(Me.btnStampe_DettaglioIsolamento, "btnStampe_DettaglioIsolamento")
        '
        'butStampe_AnalisiDinamica
        '
        Me.butStampe_AnalisiDinamica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_AnalisiDinamica.Name = "butStampe_AnalisiDinamica"
        resources.ApplyResources(Me.butStampe_AnalisiDinamica, "butStampe_AnalisiDinamica")
        '
        'butStampe_Progetto_Invernale
        '
        Me.butStampe_Progetto_Invernale.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Progetto_Invernale.Name = "butStampe_Progetto_Invernale"
        Me.butStampe_Progetto_Invernale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Progetto_Invernale, "butStampe_Progetto_Invernale")
        '
        'butStampe_Progetto_Estivo
        '
        Me.butStampe_Progetto_Estivo.AutoExpandOnClick = True
        Me.butStampe_Progetto_Estivo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Progetto_Estivo.Name = "butStampe_Progetto_Estivo"
        Me.butStampe_Progetto_Estivo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampeEstivo_Relazione, Me.btnStampeEstivo_Dettagli})
        Me.butStampe_Progetto_Estivo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Progetto_Estivo, "butStampe_Progetto_Estivo")
        '
        'btnStampeEstivo_Relazione
        '
        Me.btnStampeEstivo_Relazione.Name = "btnStampeEstivo_Relazione"
        resources.ApplyResources(Me.btnStampeEstivo_Relazione, "btnStampeEstivo_Relazione")
        '
        'btnStampeEstivo_Dettagli
        '
        Me.btnStampeEstivo_Dettagli.Name = "btnStampeEstivo_Dettagli"
        resources.ApplyResources(Me.btnStampeEstivo_Dettagli, "btnStampeEstivo_Dettagli")
        '
        'butStampe_Illuminazione
        '
        Me.butStampe_Illuminazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Illuminazione.Name = "butStampe_Illuminazione"
        Me.butStampe_Illuminazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Illuminazione, "butStampe_Illuminazione")
        '
        'btnStampe_Modello
        '
        Me.btnStampe_Modello.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampe_Modello.Name = "btnStampe_Modello"
        resources.ApplyResources(Me.btnStampe_Modello, "btnStampe_Modello")
        Me.btnStampe_Modello.ShowSubItems = False
        Me.btnStampe_Modello.SubItemsExpandWidth = 14
        '
        'btnStampe_Verbale
        '
        Me.btnStampe_Verbale.AutoExpandOnClick = True
        Me.btnStampe_Verbale.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampe_Verbale.Name = "btnStampe_Verbale"
        Me.btnStampe_Verbale.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampe_VerbaleModello, Me.btnStampe_VerbaleSopralluogo})
        Me.btnStampe_Verbale.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampe_Verbale, "btnStampe_Verbale")
        '
        'btnStampe_VerbaleModello
        '
        Me.btnStampe_VerbaleModello.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampe_VerbaleModello.Name = "btnStampe_VerbaleModello"
        resources.ApplyResources(Me.btnStampe_VerbaleModello, "btnStampe_VerbaleModello")
        Me.btnStampe_VerbaleModello.ShowSubItems = False
        Me.btnStampe_VerbaleModello.SubItemsExpandWidth = 14
        '
        'btnStampe_VerbaleSopralluogo
        '
        Me.btnStampe_VerbaleSopralluogo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampe_VerbaleSopralluogo.Name = "btnStampe_VerbaleSopralluogo"
        resources.ApplyResources(Me.btnStampe_VerbaleSopralluogo, "btnStampe_VerbaleSopralluogo")
        Me.btnStampe_VerbaleSopralluogo.ShowSubItems = False
        Me.btnStampe_VerbaleSopralluogo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem6})
        Me.btnStampe_VerbaleSopralluogo.SubItemsExpandWidth = 14
        '
        'ButtonItem6
        '
        Me.ButtonItem6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        Me.ButtonItem6.ShowSubItems = False
        Me.ButtonItem6.SubItemsExpandWidth = 14
        '
        'RibbonBarStampa_StampeACE
        '
        Me.RibbonBarStampa_StampeACE.AutoOverflowEnabled = True
        Me.RibbonBarStampa_StampeACE.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeACE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeACE.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_StampeACE, "RibbonBarStampa_StampeACE")
        Me.RibbonBarStampa_StampeACE.DragDropSupport = True
        Me.RibbonBarStampa_StampeACE.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_AttestatoCertificazione, Me.btnStampa_EsportaXML, Me.btnStampa_AttestatoQualificazione})
        Me.RibbonBarStampa_StampeACE.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_StampeACE.Name = "RibbonBarStampa_StampeACE"
        Me.RibbonBarStampa_StampeACE.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_StampeACE.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeACE.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnStampa_AttestatoCertificazione
        '
        Me.btnStampa_AttestatoCertificazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_AttestatoCertificazione.Name = "btnStampa_AttestatoCertificazione"
        Me.btnStampa_AttestatoCertificazione.ShowSubItems = False
        Me.btnStampa_AttestatoCertificazione.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem4})
        Me.btnStampa_AttestatoCertificazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_AttestatoCertificazione, "btnStampa_AttestatoCertificazione")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'btnStampa_EsportaXML
        '
        Me.btnStampa_EsportaXML.AutoExpandOnClick = True
        Me.btnStampa_EsportaXML.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_EsportaXML.Name = "btnStampa_EsportaXML"
        resources.ApplyResources(Me.btnStampa_EsportaXML, "btnStampa_EsportaXML")
        Me.btnStampa_EsportaXML.ShowSubItems = False
        Me.btnStampa_EsportaXML.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_Esportare_CEER, Me.btnStampa_Esportare_CENED20})
        Me.btnStampa_EsportaXML.SubItemsExpandWidth = 14
        Me.btnStampa_EsportaXML.Visible = False
        '
        'btnStampa_Esportare_CEER
        '
        Me.btnStampa_Esportare_CEER.Name = "btnStampa_Esportare_CEER"
        resources.ApplyResources(Me.btnStampa_Esportare_CEER, "btnStampa_Esportare_CEER")
        '
        'btnStampa_Esportare_CENED20
        '
        Me.btnStampa_Esportare_CENED20.Name = "btnStampa_Esportare_CENED20"
        resources.ApplyResources(Me.btnStampa_Esportare_CENED20, "btnStampa_Esportare_CENED20")
        '
        'btnStampa_AttestatoQualificazione
        '
        Me.btnStampa_AttestatoQualificazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnStampa_AttestatoQualificazione.Name = "btnStampa_AttestatoQualificazione"
        Me.btnStampa_AttestatoQualificazione.ShowSubItems = False
        Me.btnStampa_AttestatoQualificazione.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2})
        Me.btnStampa_AttestatoQualificazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnStampa_AttestatoQualificazione, "btnStampa_AttestatoQualificazione")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'RibbonBarStampa_StampeRelazionni
        '
        Me.RibbonBarStampa_StampeRelazionni.AutoOverflowEnabled = True
        Me.RibbonBarStampa_StampeRelazionni.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeRelazionni.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeRelazionni.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_StampeRelazionni, "RibbonBarStampa_StampeRelazionni")
        Me.RibbonBarStampa_StampeRelazionni.DragDropSupport = True
        Me.RibbonBarStampa_StampeRelazionni.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_RelazioneCompila, Me.butStampe_EsportaUCREdil, Me.butStampe_PraticheENEA, Me.butStampe_Asseverazione, Me.butStampe_RelazioneScenario, Me.butStampe_Adempimenti, Me.butStampe_SchemiIdraulici})
        Me.RibbonBarStampa_StampeRelazionni.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_StampeRelazionni.Name = "RibbonBarStampa_StampeRelazionni"
        Me.RibbonBarStampa_StampeRelazionni.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_StampeRelazionni.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_StampeRelazionni.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampe_RelazioneCompila
        '
        Me.butStampe_RelazioneCompila.BeginGroup = True
        Me.butStampe_RelazioneCompila.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_RelazioneCompila.Name = "butStampe_RelazioneCompila"
        Me.butStampe_RelazioneCompila.ShowSubItems = False
        Me.butStampe_RelazioneCompila.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_RelazioneCompila, "butStampe_RelazioneCompila")
        '
        'butStampe_EsportaUCREdil
        '
        Me.butStampe_EsportaUCREdil.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_EsportaUCREdil.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampe_EsportaUCREdil.Name = "butStampe_EsportaUCREdil"
        Me.butStampe_EsportaUCREdil.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_EsportaUCREdil, "butStampe_EsportaUCREdil")
        '
        'butStampe_PraticheENEA
        '
        Me.butStampe_PraticheENEA.BeginGroup = True
        Me.butStampe_PraticheENEA.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_PraticheENEA.Name = "butStampe_PraticheENEA"
        Me.butStampe_PraticheENEA.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_PraticheENEA, "butStampe_PraticheENEA")
        '
        'butStampe_Asseverazione
        '
        Me.butStampe_Asseverazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Asseverazione.Name = "butStampe_Asseverazione"
        Me.butStampe_Asseverazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Asseverazione, "butStampe_Asseverazione")
        '
        'butStampe_RelazioneScenario
        '
        Me.butStampe_RelazioneScenario.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_RelazioneScenario.Name = "butStampe_RelazioneScenario"
        Me.butStampe_RelazioneScenario.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_RelazioneScenario, "butStampe_RelazioneScenario")
        '
        'butStampe_Adempimenti
        '
        Me.butStampe_Adempimenti.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Adempimenti.Name = "butStampe_Adempimenti"
        Me.butStampe_Adempimenti.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Adempimenti, "butStampe_Adempimenti")
        '
        'butStampe_SchemiIdraulici
        '
        Me.butStampe_SchemiIdraulici.BeginGroup = True
        Me.butStampe_SchemiIdraulici.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_SchemiIdraulici.Name = "butStampe_SchemiIdraulici"
        Me.butStampe_SchemiIdraulici.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_SchemiIdraulici, "butStampe_SchemiIdraulici")
        '
        'RibbonBarStampa_RelazioneDiagnosiEnergetica
        '
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.AutoOverflowEnabled = True
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_RelazioneDiagnosiEnergetica, "RibbonBarStampa_RelazioneDiagnosiEnergetica")
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.DragDropSupport = True
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampa_RelazioneDiagnosiDin})
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.Name = "RibbonBarStampa_RelazioneDiagnosiEnergetica"
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_RelazioneDiagnosiEnergetica.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampa_RelazioneDiagnosiDin
        '
        Me.butStampa_RelazioneDiagnosiDin.FontBold = True
        Me.butStampa_RelazioneDiagnosiDin.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.butStampa_RelazioneDiagnosiDin.Name = "butStampa_RelazioneDiagnosiDin"
        resources.ApplyResources(Me.butStampa_RelazioneDiagnosiDin, "butStampa_RelazioneDiagnosiDin")
        Me.butStampa_RelazioneDiagnosiDin.SubItemsExpandWidth = 14
        '
        'RibbonBarStampa_Superbonus
        '
        Me.RibbonBarStampa_Superbonus.AutoOverflowEnabled = True
        Me.RibbonBarStampa_Superbonus.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Superbonus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Superbonus.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarStampa_Superbonus, "RibbonBarStampa_Superbonus")
        Me.RibbonBarStampa_Superbonus.DragDropSupport = True
        Me.RibbonBarStampa_Superbonus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_Superbonus, Me.butStampe_Ecobonus, Me.butStampe_BonusFacciate})
        Me.RibbonBarStampa_Superbonus.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarStampa_Superbonus.Name = "RibbonBarStampa_Superbonus"
        Me.RibbonBarStampa_Superbonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2019
        Me.RibbonBarStampa_Superbonus.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarStampa_Superbonus.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'butStampe_Superbonus
        '
        Me.butStampe_Superbonus.AutoExpandOnClick = True
    End Sub

End Class
