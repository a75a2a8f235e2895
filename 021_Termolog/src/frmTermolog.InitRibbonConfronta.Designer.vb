Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        CType(Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica, DevComponents.DotNetBar.BaseItem).Name = "btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica"
        Me.btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.SubItemsExpandWidth = 14
        Me.ItemContainer16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer16.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        CType(Me.ItemContainer16, DevComponents.DotNetBar.BaseItem).Name = "ItemContainer16"
        CType(Me.ItemContainer16, DevComponents.DotNetBar.BaseItem).SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_DuplicaGeneratoreH})
        Me.ItemContainer16.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnImpianto_DuplicaGeneratoreH.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_DuplicaGeneratoreH.Image = Global.Termolog.My.Resources.Resources._023_Tip_16x16_72
        Me.btnImpianto_DuplicaGeneratoreH.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnImpianto_DuplicaGeneratoreH, DevComponents.DotNetBar.BaseItem).Name = "btnImpianto_DuplicaGeneratoreH"
        Me.btnImpianto_DuplicaGeneratoreH.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_DuplicaGeneratoreH, "btnImpianto_DuplicaGeneratoreH")
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        CType(Me.ItemContainer10, DevComponents.DotNetBar.BaseItem).Name = "ItemContainer10"
        CType(Me.ItemContainer10, DevComponents.DotNetBar.BaseItem).SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_CopiaGeneratoreH})
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.btnImpianto_CopiaGeneratoreH.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_CopiaGeneratoreH.Image = Global.Termolog.My.Resources.Resources._023_Tip_16x16_72
        Me.btnImpianto_CopiaGeneratoreH.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnImpianto_CopiaGeneratoreH, DevComponents.DotNetBar.BaseItem).Name = "btnImpianto_CopiaGeneratoreH"
        Me.btnImpianto_CopiaGeneratoreH.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_CopiaGeneratoreH, "btnImpianto_CopiaGeneratoreH")
        '
        'RibbonBarCentrali_Centrali
        '
        Me.RibbonBarCentrali_Centrali.AutoOverflowEnabled = True
        Me.RibbonBarCentrali_Centrali.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCentrali_Centrali.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCentrali_Centrali.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCentrali_Centrali, "RibbonBarCentrali_Centrali")
        Me.RibbonBarCentrali_Centrali.DragDropSupport = True
        Me.RibbonBarCentrali_Centrali.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCentrali_Centrale_Nuova, Me.btnCentrali_Centrale_Elimina, Me.btnCentrali_Centrale_Duplica})
        Me.RibbonBarCentrali_Centrali.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCentrali_Centrali.Name = "RibbonBarCentrali_Centrali"
        Me.RibbonBarCentrali_Centrali.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCentrali_Centrali.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCentrali_Centrali.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCentrali_Centrale_Nuova
        '
        Me.btnCentrali_Centrale_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCentrali_Centrale_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCentrali_Centrale_Nuova, DevComponents.DotNetBar.BaseItem).Name = "btnCentrali_Centrale_Nuova"
        Me.btnCentrali_Centrale_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCentrali_Centrale_Nuova, "btnCentrali_Centrale_Nuova")
        '
        'btnCentrali_Centrale_Elimina
        '
        Me.btnCentrali_Centrale_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCentrali_Centrale_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCentrali_Centrale_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnCentrali_Centrale_Elimina"
        Me.btnCentrali_Centrale_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCentrali_Centrale_Elimina, "btnCentrali_Centrale_Elimina")
        '
        'btnCentrali_Centrale_Duplica
        '
        Me.btnCentrali_Centrale_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCentrali_Centrale_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCentrali_Centrale_Duplica, DevComponents.DotNetBar.BaseItem).Name = "btnCentrali_Centrale_Duplica"
        Me.btnCentrali_Centrale_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCentrali_Centrale_Duplica, "btnCentrali_Centrale_Duplica")
        '
        'RibbonBarLT_Bacs
        '
        Me.RibbonBarLT_Bacs.AutoOverflowEnabled = True
        Me.RibbonBarLT_Bacs.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Bacs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Bacs.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarLT_Bacs, "RibbonBarLT_Bacs")
        Me.RibbonBarLT_Bacs.DragDropSupport = True
        Me.RibbonBarLT_Bacs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBACS_Calcolo, Me.btnBACS_Classe, Me.btnBACS_Stampa})
        Me.RibbonBarLT_Bacs.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarLT_Bacs.Name = "RibbonBarLT_Bacs"
        Me.RibbonBarLT_Bacs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarLT_Bacs.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Bacs.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnBACS_Calcolo
        '
        Me.btnBACS_Calcolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBACS_Calcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnBACS_Calcolo, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_Calcolo"
        Me.btnBACS_Calcolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBACS_Calcolo, "btnBACS_Calcolo")
        '
        'btnBACS_Classe
        '
        Me.btnBACS_Classe.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBACS_Classe.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnBACS_Classe, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_Classe"
        Me.btnBACS_Classe.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnBACS_ClasseA, Me.btnBACS_ClasseB, Me.btnBACS_ClasseC, Me.btnBACS_ClasseD, Me.btnBACS_MinimoN})
        Me.btnBACS_Classe.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBACS_Classe, "btnBACS_Classe")
        '
        'btnBACS_ClasseA
        '
        CType(Me.btnBACS_ClasseA, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_ClasseA"
        resources.ApplyResources(Me.btnBACS_ClasseA, "btnBACS_ClasseA")
        '
        'btnBACS_ClasseB
        '
        CType(Me.btnBACS_ClasseB, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_ClasseB"
        resources.ApplyResources(Me.btnBACS_ClasseB, "btnBACS_ClasseB")
        '
        'btnBACS_ClasseC
        '
        CType(Me.btnBACS_ClasseC, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_ClasseC"
        resources.ApplyResources(Me.btnBACS_ClasseC, "btnBACS_ClasseC")
        '
        'btnBACS_ClasseD
        '
        CType(Me.btnBACS_ClasseD, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_ClasseD"
        resources.ApplyResources(Me.btnBACS_ClasseD, "btnBACS_ClasseD")
        '
        'btnBACS_MinimoN
        '
        CType(Me.btnBACS_MinimoN, DevComponents.DotNetBar.BaseItem).BeginGroup = True
        CType(Me.btnBACS_MinimoN, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_MinimoN"
        resources.ApplyResources(Me.btnBACS_MinimoN, "btnBACS_MinimoN")
        '
        'btnBACS_Stampa
        '
        Me.btnBACS_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnBACS_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnBACS_Stampa, DevComponents.DotNetBar.BaseItem).Name = "btnBACS_Stampa"
        Me.btnBACS_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnBACS_Stampa, "btnBACS_Stampa")
        '
        'RibbonBarLT_Trasporto
        '
        Me.RibbonBarLT_Trasporto.AutoOverflowEnabled = True
        Me.RibbonBarLT_Trasporto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Trasporto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Trasporto.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarLT_Trasporto, "RibbonBarLT_Trasporto")
        Me.RibbonBarLT_Trasporto.DragDropSupport = True
        Me.RibbonBarLT_Trasporto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.ItemContainer4, Me.ItemContainer8})
        Me.RibbonBarLT_Trasporto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarLT_Trasporto.Name = "RibbonBarLT_Trasporto"
        Me.RibbonBarLT_Trasporto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarLT_Trasporto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Trasporto.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        CType(Me.ItemContainer3, DevComponents.DotNetBar.BaseItem).Name = "ItemContainer3"
        CType(Me.ItemContainer3, DevComponents.DotNetBar.BaseItem).SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTrasporto_Nuovo_Ascen, Me.btnTrasporto_Nuovo_MontaC, Me.btnTrasporto_Nuovo_MontaS})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTrasporto_Nuovo_Ascen
        '
        Me.btnTrasporto_Nuovo_Ascen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTrasporto_Nuovo_Ascen.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnTrasporto_Nuovo_Ascen, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Nuovo_Ascen"
        Me.btnTrasporto_Nuovo_Ascen.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Nuovo_Ascen, "btnTrasporto_Nuovo_Ascen")
        '
        'btnTrasporto_Nuovo_MontaC
        '
        Me.btnTrasporto_Nuovo_MontaC.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTrasporto_Nuovo_MontaC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnTrasporto_Nuovo_MontaC, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Nuovo_MontaC"
        Me.btnTrasporto_Nuovo_MontaC.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Nuovo_MontaC, "btnTrasporto_Nuovo_MontaC")
        '
        'btnTrasporto_Nuovo_MontaS
        '
        Me.btnTrasporto_Nuovo_MontaS.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTrasporto_Nuovo_MontaS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnTrasporto_Nuovo_MontaS, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Nuovo_MontaS"
        Me.btnTrasporto_Nuovo_MontaS.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Nuovo_MontaS, "btnTrasporto_Nuovo_MontaS")
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        CType(Me.ItemContainer4, DevComponents.DotNetBar.BaseItem).Name = "ItemContainer4"
        CType(Me.ItemContainer4, DevComponents.DotNetBar.BaseItem).SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTrasporto_Su, Me.btnTrasporto_Giu})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        CType(Me.ItemContainer4, DevComponents.DotNetBar.BaseItem).Visible = False
        '
        'btnTrasporto_Su
        '
        Me.btnTrasporto_Su.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        CType(Me.btnTrasporto_Su, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Su"
        Me.btnTrasporto_Su.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Su, "btnTrasporto_Su")
        '
        'btnTrasporto_Giu
        '
        Me.btnTrasporto_Giu.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        CType(Me.btnTrasporto_Giu, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Giu"
        Me.btnTrasporto_Giu.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Giu, "btnTrasporto_Giu")
        '
        'ItemContainer8
        '
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        CType(Me.ItemContainer8, DevComponents.DotNetBar.BaseItem).Name = "ItemContainer8"
        CType(Me.ItemContainer8, DevComponents.DotNetBar.BaseItem).SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnTrasporto_Elimina})
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnTrasporto_Elimina
        '
        Me.btnTrasporto_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnTrasporto_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnTrasporto_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnTrasporto_Elimina"
        Me.btnTrasporto_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnTrasporto_Elimina, "btnTrasporto_Elimina")
        '
        'RibbonBarLT_Illuminazione
        '
        Me.RibbonBarLT_Illuminazione.AutoOverflowEnabled = True
        Me.RibbonBarLT_Illuminazione.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Illuminazione.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Illuminazione.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarLT_Illuminazione, "RibbonBarLT_Illuminazione")
        Me.RibbonBarLT_Illuminazione.DragDropSupport = True
        Me.RibbonBarLT_Illuminazione.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnOpzioni_Illuminazione, Me.btnCalcolo_Illuminazione})
        Me.RibbonBarLT_Illuminazione.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarLT_Illuminazione.Name = "RibbonBarLT_Illuminazione"
        Me.RibbonBarLT_Illuminazione.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarLT_Illuminazione.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarLT_Illuminazione.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnOpzioni_Illuminazione
        '
        Me.btnOpzioni_Illuminazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnOpzioni_Illuminazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnOpzioni_Illuminazione, DevComponents.DotNetBar.BaseItem).Name = "btnOpzioni_Illuminazione"
        Me.btnOpzioni_Illuminazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnOpzioni_Illuminazione, "btnOpzioni_Illuminazione")
        '
        'btnCalcolo_Illuminazione
        '
        Me.btnCalcolo_Illuminazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Illuminazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcolo_Illuminazione, DevComponents.DotNetBar.BaseItem).Name = "btnCalcolo_Illuminazione"
        Me.btnCalcolo_Illuminazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Illuminazione, "btnCalcolo_Illuminazione")
        '
        'RibbonBarClimaEstivo_Strumenti
        '
        Me.RibbonBarClimaEstivo_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarClimaEstivo_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaEstivo_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaEstivo_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarClimaEstivo_Strumenti, "RibbonBarClimaEstivo_Strumenti")
        Me.RibbonBarClimaEstivo_Strumenti.DragDropSupport = True
        Me.RibbonBarClimaEstivo_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSIC_Nuovo, Me.btnSIC_Modifica, Me.btnSIC_Elimina, Me.btnSIC_Opzioni})
        Me.RibbonBarClimaEstivo_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarClimaEstivo_Strumenti.Name = "RibbonBarClimaEstivo_Strumenti"
        Me.RibbonBarClimaEstivo_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarClimaEstivo_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaEstivo_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnSIC_Nuovo
        '
        Me.btnSIC_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIC_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIC_Nuovo, DevComponents.DotNetBar.BaseItem).Name = "btnSIC_Nuovo"
        Me.btnSIC_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIC_Nuovo, "btnSIC_Nuovo")
        '
        'btnSIC_Modifica
        '
        Me.btnSIC_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIC_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIC_Modifica, DevComponents.DotNetBar.BaseItem).Name = "btnSIC_Modifica"
        Me.btnSIC_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIC_Modifica, "btnSIC_Modifica")
        '
        'btnSIC_Elimina
        '
        Me.btnSIC_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIC_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIC_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnSIC_Elimina"
        Me.btnSIC_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIC_Elimina, "btnSIC_Elimina")
        '
        'btnSIC_Opzioni
        '
        Me.btnSIC_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIC_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIC_Opzioni, DevComponents.DotNetBar.BaseItem).Name = "btnSIC_Opzioni"
        Me.btnSIC_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIC_Opzioni, "btnSIC_Opzioni")
        '
        'RibbonBarACS_SI_W
        '
        Me.RibbonBarACS_SI_W.AutoOverflowEnabled = True
        Me.RibbonBarACS_SI_W.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarACS_SI_W.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarACS_SI_W.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarACS_SI_W, "RibbonBarACS_SI_W")
        Me.RibbonBarACS_SI_W.DragDropSupport = True
        Me.RibbonBarACS_SI_W.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSIW_Nuovo, Me.btnSIW_Modifica, Me.btnSIW_Opzioni, Me.btnSIW_Elimina})
        Me.RibbonBarACS_SI_W.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarACS_SI_W.Name = "RibbonBarACS_SI_W"
        Me.RibbonBarACS_SI_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarACS_SI_W.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarACS_SI_W.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnSIW_Nuovo
        '
        Me.btnSIW_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIW_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIW_Nuovo, DevComponents.DotNetBar.BaseItem).Name = "btnSIW_Nuovo"
        Me.btnSIW_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIW_Nuovo, "btnSIW_Nuovo")
        '
        'btnSIW_Modifica
        '
        Me.btnSIW_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIW_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIW_Modifica, DevComponents.DotNetBar.BaseItem).Name = "btnSIW_Modifica"
        resources.ApplyResources(Me.btnSIW_Modifica, "btnSIW_Modifica")
        Me.btnSIW_Modifica.SubItemsExpandWidth = 14
        '
        'btnSIW_Opzioni
        '
        Me.btnSIW_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIW_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIW_Opzioni, DevComponents.DotNetBar.BaseItem).Name = "btnSIW_Opzioni"
        Me.btnSIW_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIW_Opzioni, "btnSIW_Opzioni")
        CType(Me.btnSIW_Opzioni, DevComponents.DotNetBar.BaseItem).Visible = False
        '
        'btnSIW_Elimina
        '
        Me.btnSIW_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSIW_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSIW_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnSIW_Elimina"
        Me.btnSIW_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSIW_Elimina, "btnSIW_Elimina")
        '
        'RibbonBarClimaInvernale_SI_H
        '
        Me.RibbonBarClimaInvernale_SI_H.AutoOverflowEnabled = True
        Me.RibbonBarClimaInvernale_SI_H.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_SI_H.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_SI_H.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarClimaInvernale_SI_H, "RibbonBarClimaInvernale_SI_H")
        Me.RibbonBarClimaInvernale_SI_H.DragDropSupport = True
        Me.RibbonBarClimaInvernale_SI_H.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSI_Nuovo, Me.btnSI_Modifica, Me.btnSI_Elimina, Me.btnSI_Opzioni})
        Me.RibbonBarClimaInvernale_SI_H.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarClimaInvernale_SI_H.Name = "RibbonBarClimaInvernale_SI_H"
        Me.RibbonBarClimaInvernale_SI_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarClimaInvernale_SI_H.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_SI_H.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnSI_Nuovo
        '
        Me.btnSI_Nuovo.AutoExpandOnClick = True
        Me.btnSI_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSI_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSI_Nuovo, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Nuovo"
        CType(Me.btnSI_Nuovo, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnSI_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSI_Nuovo_SICompleto, Me.btnSI_Nuovo_SI})
        Me.btnSI_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSI_Nuovo, "btnSI_Nuovo")
        '
        'btnSI_Nuovo_SICompleto
        '
        CType(Me.btnSI_Nuovo_SICompleto, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Nuovo_SICompleto"
        resources.ApplyResources(Me.btnSI_Nuovo_SICompleto, "btnSI_Nuovo_SICompleto")
        '
        'btnSI_Nuovo_SI
        '
        CType(Me.btnSI_Nuovo_SI, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Nuovo_SI"
        resources.ApplyResources(Me.btnSI_Nuovo_SI, "btnSI_Nuovo_SI")
        '
        'btnSI_Modifica
        '
        Me.btnSI_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSI_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSI_Modifica, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Modifica"
        Me.btnSI_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSI_Modifica, "btnSI_Modifica")
        '
        'btnSI_Elimina
        '
        Me.btnSI_Elimina.AutoExpandOnClick = True
        Me.btnSI_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSI_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSI_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Elimina"
        CType(Me.btnSI_Elimina, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnSI_Elimina.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnSI_Elimina_SI, Me.btnSI_Elimina_TuttiSI})
        Me.btnSI_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSI_Elimina, "btnSI_Elimina")
        '
        'btnSI_Elimina_SI
        '
        CType(Me.btnSI_Elimina_SI, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Elimina_SI"
        resources.ApplyResources(Me.btnSI_Elimina_SI, "btnSI_Elimina_SI")
        '
        'btnSI_Elimina_TuttiSI
        '
        CType(Me.btnSI_Elimina_TuttiSI, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Elimina_TuttiSI"
        resources.ApplyResources(Me.btnSI_Elimina_TuttiSI, "btnSI_Elimina_TuttiSI")
        '
        'btnSI_Opzioni
        '
        Me.btnSI_Opzioni.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSI_Opzioni.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnSI_Opzioni, DevComponents.DotNetBar.BaseItem).Name = "btnSI_Opzioni"
        Me.btnSI_Opzioni.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnSI_Opzioni, "btnSI_Opzioni")
        '
        'RibbonBarClimaInvernale_ImpostazioniImpianto
        '
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.AutoOverflowEnabled = True
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarClimaInvernale_ImpostazioniImpianto, "RibbonBarClimaInvernale_ImpostazioniImpianto")
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.DragDropSupport = True
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnImpianto_Wizard, Me.btnImpianto_OpzioniGenerali})
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.Name = "RibbonBarClimaInvernale_ImpostazioniImpianto"
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarClimaInvernale_ImpostazioniImpianto.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnImpianto_Wizard
        '
        Me.btnImpianto_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnImpianto_Wizard, DevComponents.DotNetBar.BaseItem).Name = "btnImpianto_Wizard"
        Me.btnImpianto_Wizard.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_Wizard, "btnImpianto_Wizard")
        '
        'btnImpianto_OpzioniGenerali
        '
        Me.btnImpianto_OpzioniGenerali.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnImpianto_OpzioniGenerali.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnImpianto_OpzioniGenerali, DevComponents.DotNetBar.BaseItem).Name = "btnImpianto_OpzioniGenerali"
        Me.btnImpianto_OpzioniGenerali.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnImpianto_OpzioniGenerali, "btnImpianto_OpzioniGenerali")
        '
        'RibbonPanelConfronta
        '
        Me.RibbonPanelConfronta.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarConfronta_Last)
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarSismabonus)
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarConfronta_Strumenti)
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarConfronta_Calcolo)
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarConfronta_Scenari)
        Me.RibbonPanelConfronta.Controls.Add(Me.RibbonBarConfronta_Nuovo)
        resources.ApplyResources(Me.RibbonPanelConfronta, "RibbonPanelConfronta")
        Me.RibbonPanelConfronta.Name = "RibbonPanelConfronta"
        Me.RibbonPanelConfronta.StretchLastRibbonBar = True
        Me.RibbonPanelConfronta.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelConfronta.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelConfronta.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarConfronta_Last
        '
        Me.RibbonBarConfronta_Last.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Last, "RibbonBarConfronta_Last")
        Me.RibbonBarConfronta_Last.DragDropSupport = True
        Me.RibbonBarConfronta_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Last.Name = "RibbonBarConfronta_Last"
        Me.RibbonBarConfronta_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarSismabonus
        '
        Me.RibbonBarSismabonus.AutoOverflowEnabled = True
        Me.RibbonBarSismabonus.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSismabonus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSismabonus.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarSismabonus, "RibbonBarSismabonus")
        Me.RibbonBarSismabonus.DragDropSupport = True
        Me.RibbonBarSismabonus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButSismabonus})
        Me.RibbonBarSismabonus.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarSismabonus.Name = "RibbonBarSismabonus"
        Me.RibbonBarSismabonus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarSismabonus.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarSismabonus.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButSismabonus
        '
        Me.ButSismabonus.AutoExpandOnClick = True
        Me.ButSismabonus.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButSismabonus.Image = Global.Termolog.My.Resources.Resources.classificazione
        Me.ButSismabonus.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.ButSismabonus, DevComponents.DotNetBar.BaseItem).Name = "ButSismabonus"
        CType(Me.ButSismabonus, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.ButSismabonus.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butConvenevlarix, Me.butSemplificato})
        Me.ButSismabonus.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButSismabonus, "ButSismabonus")
        '
        'butConvenevlarix
        '
        CType(Me.butConvenevlarix, DevComponents.DotNetBar.BaseItem).Name = "butConvenevlarix"
        resources.ApplyResources(Me.butConvenevlarix, "butConvenevlarix")
        '
        'butSemplificato
        '
        CType(Me.butSemplificato, DevComponents.DotNetBar.BaseItem).Name = "butSemplificato"
        resources.ApplyResources(Me.butSemplificato, "butSemplificato")
        '
        'RibbonBarConfronta_Strumenti
        '
        Me.RibbonBarConfronta_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Strumenti, "RibbonBarConfronta_Strumenti")
        Me.RibbonBarConfronta_Strumenti.DragDropSupport = True
        Me.RibbonBarConfronta_Strumenti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Stampa, Me.btnConfronta_Stampa15459, Me.btnConfronta_StampaDiagnosiDinamica})
        Me.RibbonBarConfronta_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Strumenti.Name = "RibbonBarConfronta_Strumenti"
        Me.RibbonBarConfronta_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Stampa
        '
        Me.btnConfronta_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Stampa, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Stampa"
        Me.btnConfronta_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Stampa, "btnConfronta_Stampa")
        '
        'btnConfronta_Stampa15459
        '
        Me.btnConfronta_Stampa15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Stampa15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Stampa15459, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Stampa15459"
        Me.btnConfronta_Stampa15459.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Stampa15459, "btnConfronta_Stampa15459")
        '
        'btnConfronta_StampaDiagnosiDinamica
        '
        Me.btnConfronta_StampaDiagnosiDinamica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_StampaDiagnosiDinamica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_StampaDiagnosiDinamica, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_StampaDiagnosiDinamica"
        Me.btnConfronta_StampaDiagnosiDinamica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_StampaDiagnosiDinamica, "btnConfronta_StampaDiagnosiDinamica")
        CType(Me.btnConfronta_StampaDiagnosiDinamica, DevComponents.DotNetBar.BaseItem).Visible = False
        '
        'RibbonBarConfronta_Calcolo
        '
        Me.RibbonBarConfronta_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Calcolo, "RibbonBarConfronta_Calcolo")
        Me.RibbonBarConfronta_Calcolo.DragDropSupport = True
        Me.RibbonBarConfronta_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Calcola, Me.btnCalcolo_Esportare2, Me.btnConfronta_EsportaBonx, Me.btnConfronta_EsportaRelx})
        Me.RibbonBarConfronta_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Calcolo.Name = "RibbonBarConfronta_Calcolo"
        Me.RibbonBarConfronta_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Calcola
        '
        Me.btnConfronta_Calcola.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Calcola, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Calcola"
        CType(Me.btnConfronta_Calcola, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnConfronta_Calcola.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Calcola, "btnConfronta_Calcola")
        '
        'btnCalcolo_Esportare2
        '
        Me.btnCalcolo_Esportare2.AutoExpandOnClick = True
        Me.btnCalcolo_Esportare2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcolo_Esportare2.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcolo_Esportare2, DevComponents.DotNetBar.BaseItem).Name = "btnCalcolo_Esportare2"
        CType(Me.btnCalcolo_Esportare2, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnCalcolo_Esportare2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Esportare_CEER, Me.btnConfronta_Esportare_CENED20})
        Me.btnCalcolo_Esportare2.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcolo_Esportare2, "btnCalcolo_Esportare2")
        '
        'btnConfronta_Esportare_CEER
        '
        CType(Me.btnConfronta_Esportare_CEER, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Esportare_CEER"
        resources.ApplyResources(Me.btnConfronta_Esportare_CEER, "btnConfronta_Esportare_CEER")
        '
        'btnConfronta_Esportare_CENED20
        '
        CType(Me.btnConfronta_Esportare_CENED20, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Esportare_CENED20"
        resources.ApplyResources(Me.btnConfronta_Esportare_CENED20, "btnConfronta_Esportare_CENED20")
        '
        'btnConfronta_EsportaBonx
        '
        Me.btnConfronta_EsportaBonx.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_EsportaBonx.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_EsportaBonx, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_EsportaBonx"
        CType(Me.btnConfronta_EsportaBonx, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnConfronta_EsportaBonx.SubItemsExpandWidth = 14
        '
        'btnConfronta_EsportaRelx
        '
        Me.btnConfronta_EsportaRelx.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_EsportaRelx.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_EsportaRelx, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_EsportaRelx"
        CType(Me.btnConfronta_EsportaRelx, DevComponents.DotNetBar.BaseItem).ShowSubItems = False
        Me.btnConfronta_EsportaRelx.SubItemsExpandWidth = 14
        '
        'RibbonBarConfronta_Scenari
        '
        Me.RibbonBarConfronta_Scenari.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Scenari.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Scenari.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Scenari.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Scenari, "RibbonBarConfronta_Scenari")
        Me.RibbonBarConfronta_Scenari.DragDropSupport = True
        Me.RibbonBarConfronta_Scenari.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Modifica, Me.btnConfronta_Elimina, Me.btnConfronta_Duplica, Me.btnConfronta_Modifica15459, Me.btnConfronta_NuovoInsieme})
        Me.RibbonBarConfronta_Scenari.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Scenari.Name = "RibbonBarConfronta_Scenari"
        Me.RibbonBarConfronta_Scenari.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Scenari.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Scenari.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Modifica
        '
        Me.btnConfronta_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Modifica, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Modifica"
        Me.btnConfronta_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Modifica, "btnConfronta_Modifica")
        '
        'btnConfronta_Elimina
        '
        Me.btnConfronta_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Elimina, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Elimina"
        Me.btnConfronta_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Elimina, "btnConfronta_Elimina")
        '
        'btnConfronta_Duplica
        '
        Me.btnConfronta_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Duplica, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Duplica"
        Me.btnConfronta_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Duplica, "btnConfronta_Duplica")
        '
        'btnConfronta_Modifica15459
        '
        Me.btnConfronta_Modifica15459.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Modifica15459.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Modifica15459, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Modifica15459"
        Me.btnConfronta_Modifica15459.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Modifica15459, "btnConfronta_Modifica15459")
        '
        'btnConfronta_NuovoInsieme
        '
        Me.btnConfronta_NuovoInsieme.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_NuovoInsieme.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_NuovoInsieme, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoInsieme"
        Me.btnConfronta_NuovoInsieme.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_NuovoInsieme, "btnConfronta_NuovoInsieme")
        CType(Me.btnConfronta_NuovoInsieme, DevComponents.DotNetBar.BaseItem).Visible = False
        '
        'RibbonBarConfronta_Nuovo
        '
        Me.RibbonBarConfronta_Nuovo.AutoOverflowEnabled = True
        Me.RibbonBarConfronta_Nuovo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Nuovo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Nuovo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarConfronta_Nuovo, "RibbonBarConfronta_Nuovo")
        Me.RibbonBarConfronta_Nuovo.DragDropSupport = True
        Me.RibbonBarConfronta_Nuovo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_Wizard, Me.btnConfronta_Nuovo})
        Me.RibbonBarConfronta_Nuovo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarConfronta_Nuovo.Name = "RibbonBarConfronta_Nuovo"
        Me.RibbonBarConfronta_Nuovo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarConfronta_Nuovo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarConfronta_Nuovo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnConfronta_Wizard
        '
        Me.btnConfronta_Wizard.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Wizard.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Wizard, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Wizard"
        resources.ApplyResources(Me.btnConfronta_Wizard, "btnConfronta_Wizard")
        Me.btnConfronta_Wizard.SubItemsExpandWidth = 14
        '
        'btnConfronta_Nuovo
        '
        Me.btnConfronta_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnConfronta_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnConfronta_Nuovo, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Nuovo"
        Me.btnConfronta_Nuovo.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnConfronta_NuovoREN1, Me.btnConfronta_NuovoREN2, Me.btnConfronta_NuovoREN3, Me.btnConfronta_NuovoREN4, Me.btnConfronta_NuovoREN5, Me.btnConfronta_NuovoREN6, Me.btnConfronta_Nuovo_Schedule, Me.btnConfronta_Nuovo15459, Me.btnConfronta_NuovoVariante})
        Me.btnConfronta_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnConfronta_Nuovo, "btnConfronta_Nuovo")
        '
        'btnConfronta_NuovoREN1
        '
        CType(Me.btnConfronta_NuovoREN1, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN1"
        resources.ApplyResources(Me.btnConfronta_NuovoREN1, "btnConfronta_NuovoREN1")
        '
        'btnConfronta_NuovoREN2
        '
        CType(Me.btnConfronta_NuovoREN2, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN2"
        resources.ApplyResources(Me.btnConfronta_NuovoREN2, "btnConfronta_NuovoREN2")
        '
        'btnConfronta_NuovoREN3
        '
        CType(Me.btnConfronta_NuovoREN3, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN3"
        resources.ApplyResources(Me.btnConfronta_NuovoREN3, "btnConfronta_NuovoREN3")
        '
        'btnConfronta_NuovoREN4
        '
        CType(Me.btnConfronta_NuovoREN4, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN4"
        resources.ApplyResources(Me.btnConfronta_NuovoREN4, "btnConfronta_NuovoREN4")
        '
        'btnConfronta_NuovoREN5
        '
        CType(Me.btnConfronta_NuovoREN5, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN5"
        resources.ApplyResources(Me.btnConfronta_NuovoREN5, "btnConfronta_NuovoREN5")
        '
        'btnConfronta_NuovoREN6
        '
        CType(Me.btnConfronta_NuovoREN6, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoREN6"
        resources.ApplyResources(Me.btnConfronta_NuovoREN6, "btnConfronta_NuovoREN6")
        '
        'btnConfronta_Nuovo_Schedule
        '
        CType(Me.btnConfronta_Nuovo_Schedule, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Nuovo_Schedule"
        resources.ApplyResources(Me.btnConfronta_Nuovo_Schedule, "btnConfronta_Nuovo_Schedule")
        '
        'btnConfronta_Nuovo15459
        '
        CType(Me.btnConfronta_Nuovo15459, DevComponents.DotNetBar.BaseItem).BeginGroup = True
        CType(Me.btnConfronta_Nuovo15459, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_Nuovo15459"
        resources.ApplyResources(Me.btnConfronta_Nuovo15459, "btnConfronta_Nuovo15459")
        '
        'btnConfronta_NuovoVariante
        '
        CType(Me.btnConfronta_NuovoVariante, DevComponents.DotNetBar.BaseItem).BeginGroup = True
        CType(Me.btnConfronta_NuovoVariante, DevComponents.DotNetBar.BaseItem).Name = "btnConfronta_NuovoVariante"
        resources.ApplyResources(Me.btnConfronta_NuovoVariante, "btnConfronta_NuovoVariante")
        '
        'RibbonPanelCalcolo
        '
        Me.RibbonPanelCalcolo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonPanelCalcolo.Controls.Add(Me.RibbonBarCalcolo_CalcoloOrario)
        Me.RibbonPanelCalcolo.Controls.Add(Me.RibbonBarCalcolo_Last)
        Me.RibbonPanelCalcolo.Controls.Add(Me.RibbonBarCalcolo_Diagnosi)
        Me.RibbonPanelCalcolo.Controls.Add(Me.RibbonBarCalcolo_Esportazioni)
        Me.RibbonPanelCalcolo.Controls.Add(Me.RibbonBarCalcolo_Calcolo)
        resources.ApplyResources(Me.RibbonPanelCalcolo, "RibbonPanelCalcolo")
        Me.RibbonPanelCalcolo.Name = "RibbonPanelCalcolo"
        Me.RibbonPanelCalcolo.StretchLastRibbonBar = True
        Me.RibbonPanelCalcolo.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCalcolo.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCalcolo.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_CalcoloOrario
        '
        Me.RibbonBarCalcolo_CalcoloOrario.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_CalcoloOrario.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_CalcoloOrario.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_CalcoloOrario.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_CalcoloOrario, "RibbonBarCalcolo_CalcoloOrario")
        Me.RibbonBarCalcolo_CalcoloOrario.DragDropSupport = True
        Me.RibbonBarCalcolo_CalcoloOrario.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCalcoloDinamico_Calcolo, Me.btnCalcoloDinamico_ProfiliUso, Me.btnCalcoloDinamico_Risultati, Me.btnCalcoloDinamico_Stampa, Me.btnCalcoloDinamico_Esporta, Me.btnCalcoloDinamico_Relazione})
        Me.RibbonBarCalcolo_CalcoloOrario.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_CalcoloOrario.Name = "RibbonBarCalcolo_CalcoloOrario"
        Me.RibbonBarCalcolo_CalcoloOrario.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCalcolo_CalcoloOrario.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_CalcoloOrario.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCalcoloDinamico_Calcolo
        '
        Me.btnCalcoloDinamico_Calcolo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCalcoloDinamico_Calcolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_Calcolo, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_Calcolo"
        Me.btnCalcoloDinamico_Calcolo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCalcoloDinamico_Calcolo, "btnCalcoloDinamico_Calcolo")
        '
        'btnCalcoloDinamico_ProfiliUso
        '
        CType(Me.btnCalcoloDinamico_ProfiliUso, DevComponents.DotNetBar.BaseItem).AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcoloDinamico_ProfiliUso.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_ProfiliUso, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_ProfiliUso"
        resources.ApplyResources(Me.btnCalcoloDinamico_ProfiliUso, "btnCalcoloDinamico_ProfiliUso")
        '
        'btnCalcoloDinamico_Risultati
        '
        CType(Me.btnCalcoloDinamico_Risultati, DevComponents.DotNetBar.BaseItem).AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcoloDinamico_Risultati.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_Risultati, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_Risultati"
        resources.ApplyResources(Me.btnCalcoloDinamico_Risultati, "btnCalcoloDinamico_Risultati")
        '
        'btnCalcoloDinamico_Stampa
        '
        CType(Me.btnCalcoloDinamico_Stampa, DevComponents.DotNetBar.BaseItem).AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcoloDinamico_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_Stampa, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_Stampa"
        resources.ApplyResources(Me.btnCalcoloDinamico_Stampa, "btnCalcoloDinamico_Stampa")
        '
        'btnCalcoloDinamico_Esporta
        '
        CType(Me.btnCalcoloDinamico_Esporta, DevComponents.DotNetBar.BaseItem).AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcoloDinamico_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_Esporta, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_Esporta"
        resources.ApplyResources(Me.btnCalcoloDinamico_Esporta, "btnCalcoloDinamico_Esporta")
        '
        'btnCalcoloDinamico_Relazione
        '
        CType(Me.btnCalcoloDinamico_Relazione, DevComponents.DotNetBar.BaseItem).AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCalcoloDinamico_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        CType(Me.btnCalcoloDinamico_Relazione, DevComponents.DotNetBar.BaseItem).Name = "btnCalcoloDinamico_Relazione"
        resources.ApplyResources(Me.btnCalcoloDinamico_Relazione, "btnCalcoloDinamico_Relazione")
        '
        'RibbonBarCalcolo_Last
        '
        Me.RibbonBarCalcolo_Last.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Last, "RibbonBarCalcolo_Last")
        Me.RibbonBarCalcolo_Last.DragDropSupport = True
        Me.RibbonBarCalcolo_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCalcolo_Last.Name = "RibbonBarCalcolo_Last"
        Me.RibbonBarCalcolo_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarCalcolo_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCalcolo_Diagnosi
        '
        Me.RibbonBarCalcolo_Diagnosi.AutoOverflowEnabled = True
        Me.RibbonBarCalcolo_Diagnosi.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Diagnosi.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCalcolo_Diagnosi.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCalcolo_Diagnosi, "RibbonBarCalcolo_Diagnosi")
    End Sub


End Class
