Imports DevComponents.Editors
Imports LibreriaDB
Imports DevComponents.DotNetBar
Imports System.Web
Imports TERMOLOG.Archivi
Imports System.ComponentModel
Imports System.IO.Compression
Imports TERMOLOG.Moduli.ModuloCondivisioni
Imports TERMOLOG.Computi
Imports LibreriaGrafica
Imports LibreriaGrafica.Funzioni
Imports TERMOLOG.ArchiviUI
Imports LibreriaGrafica.UI
Imports System.Security
Imports TERMOLOG.Solare
Imports Newtonsoft.Json
Imports TERMOLOG.jsonConverter
Imports LibreriaMath
Imports Syncfusion.PdfViewer.Base
Imports Microsoft.Win32
Imports System.IO.Packaging

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "INIZIALIZZAZIONE MODULO (InitializeComponentPart7)"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))
        Me.butStampe_Superbonus.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Superbonus.Name = "butStampe_Superbonus"
        Me.butStampe_Superbonus.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampa_SuperBonus_SF, Me.btnStampa_SuperBonus_IN, Me.btnStampa_SuperBonus_XML_SF, Me.btnStampa_SuperBonus_XML_IN, Me.butStampe_RelazioneCompila_Superbonus, Me.butStampe_AQE_Superbonus, Me.butStampe_RelazioneScenario_Superbonus, Me.btnStampa_CreaAPE_Superbonus, Me.butStampe_PraticheENEA_Superbonus, Me.btnStampe_Superbonus_Altro})
        Me.butStampe_Superbonus.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Superbonus, "butStampe_Superbonus")
        '
        'btnStampa_SuperBonus_SF
        '
        Me.btnStampa_SuperBonus_SF.Name = "btnStampa_SuperBonus_SF"
        resources.ApplyResources(Me.btnStampa_SuperBonus_SF, "btnStampa_SuperBonus_SF")
        '
        'btnStampa_SuperBonus_IN
        '
        Me.btnStampa_SuperBonus_IN.Name = "btnStampa_SuperBonus_IN"
        resources.ApplyResources(Me.btnStampa_SuperBonus_IN, "btnStampa_SuperBonus_IN")
        '
        'btnStampa_SuperBonus_XML_SF
        '
        Me.btnStampa_SuperBonus_XML_SF.Name = "btnStampa_SuperBonus_XML_SF"
        resources.ApplyResources(Me.btnStampa_SuperBonus_XML_SF, "btnStampa_SuperBonus_XML_SF")
        '
        'btnStampa_SuperBonus_XML_IN
        '
        Me.btnStampa_SuperBonus_XML_IN.Name = "btnStampa_SuperBonus_XML_IN"
        resources.ApplyResources(Me.btnStampa_SuperBonus_XML_IN, "btnStampa_SuperBonus_XML_IN")
        '
        'butStampe_RelazioneCompila_Superbonus
        '
        Me.butStampe_RelazioneCompila_Superbonus.Name = "butStampe_RelazioneCompila_Superbonus"
        resources.ApplyResources(Me.butStampe_RelazioneCompila_Superbonus, "butStampe_RelazioneCompila_Superbonus")
        '
        'butStampe_AQE_Superbonus
        '
        Me.butStampe_AQE_Superbonus.Name = "butStampe_AQE_Superbonus"
        resources.ApplyResources(Me.butStampe_AQE_Superbonus, "butStampe_AQE_Superbonus")
        '
        'butStampe_RelazioneScenario_Superbonus
        '
        Me.butStampe_RelazioneScenario_Superbonus.Name = "butStampe_RelazioneScenario_Superbonus"
        resources.ApplyResources(Me.butStampe_RelazioneScenario_Superbonus, "butStampe_RelazioneScenario_Superbonus")
        '
        'btnStampa_CreaAPE_Superbonus
        '
        Me.btnStampa_CreaAPE_Superbonus.Name = "btnStampa_CreaAPE_Superbonus"
        resources.ApplyResources(Me.btnStampa_CreaAPE_Superbonus, "btnStampa_CreaAPE_Superbonus")
        '
        'butStampe_PraticheENEA_Superbonus
        '
        Me.butStampe_PraticheENEA_Superbonus.Name = "butStampe_PraticheENEA_Superbonus"
        resources.ApplyResources(Me.butStampe_PraticheENEA_Superbonus, "butStampe_PraticheENEA_Superbonus")
        '
        'btnStampe_Superbonus_Altro
        '
        Me.btnStampe_Superbonus_Altro.Name = "btnStampe_Superbonus_Altro"
        Me.btnStampe_Superbonus_Altro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_Asseverazione_Superbonus, Me.btnStampe_Modello_Superbonus, Me.btnStampe_ModelloRelx_Superbonus, Me.btnStampe_DettaglioIsolamento_Superbonus, Me.btnStampe_DettagliCalcolo_Superbonus, Me.btnStampe_Strutture_Superbonus, Me.btnStampe_FEM_Superbonus, Me.btnStampe_SchemiIdraulici_Superbonus, Me.btnStampe_Invernale_Superbonus, Me.btnStampe_Estivo_Superbonus})
        resources.ApplyResources(Me.btnStampe_Superbonus_Altro, "btnStampe_Superbonus_Altro")
        '
        'butStampe_Asseverazione_Superbonus
        '
        Me.butStampe_Asseverazione_Superbonus.Name = "butStampe_Asseverazione_Superbonus"
        resources.ApplyResources(Me.butStampe_Asseverazione_Superbonus, "butStampe_Asseverazione_Superbonus")
        '
        'btnStampe_Modello_Superbonus
        '
        Me.btnStampe_Modello_Superbonus.Name = "btnStampe_Modello_Superbonus"
        resources.ApplyResources(Me.btnStampe_Modello_Superbonus, "btnStampe_Modello_Superbonus")
        '
        'btnStampe_ModelloRelx_Superbonus
        '
        Me.btnStampe_ModelloRelx_Superbonus.Name = "btnStampe_ModelloRelx_Superbonus"
        resources.ApplyResources(Me.btnStampe_ModelloRelx_Superbonus, "btnStampe_ModelloRelx_Superbonus")
        '
        'btnStampe_DettaglioIsolamento_Superbonus
        '
        Me.btnStampe_DettaglioIsolamento_Superbonus.Name = "btnStampe_DettaglioIsolamento_Superbonus"
        resources.ApplyResources(Me.btnStampe_DettaglioIsolamento_Superbonus, "btnStampe_DettaglioIsolamento_Superbonus")
        '
        'btnStampe_DettagliCalcolo_Superbonus
        '
        Me.btnStampe_DettagliCalcolo_Superbonus.Name = "btnStampe_DettagliCalcolo_Superbonus"
        resources.ApplyResources(Me.btnStampe_DettagliCalcolo_Superbonus, "btnStampe_DettagliCalcolo_Superbonus")
        '
        'btnStampe_Strutture_Superbonus
        '
        Me.btnStampe_Strutture_Superbonus.Name = "btnStampe_Strutture_Superbonus"
        resources.ApplyResources(Me.btnStampe_Strutture_Superbonus, "btnStampe_Strutture_Superbonus")
        '
        'btnStampe_FEM_Superbonus
        '
        Me.btnStampe_FEM_Superbonus.Name = "btnStampe_FEM_Superbonus"
        resources.ApplyResources(Me.btnStampe_FEM_Superbonus, "btnStampe_FEM_Superbonus")
        '
        'btnStampe_SchemiIdraulici_Superbonus
        '
        Me.btnStampe_SchemiIdraulici_Superbonus.Name = "btnStampe_SchemiIdraulici_Superbonus"
        resources.ApplyResources(Me.btnStampe_SchemiIdraulici_Superbonus, "btnStampe_SchemiIdraulici_Superbonus")
        '
        'btnStampe_Invernale_Superbonus
        '
        Me.btnStampe_Invernale_Superbonus.Name = "btnStampe_Invernale_Superbonus"
        resources.ApplyResources(Me.btnStampe_Invernale_Superbonus, "btnStampe_Invernale_Superbonus")
        '
        'btnStampe_Estivo_Superbonus
        '
        Me.btnStampe_Estivo_Superbonus.Name = "btnStampe_Estivo_Superbonus"
        resources.ApplyResources(Me.btnStampe_Estivo_Superbonus, "btnStampe_Estivo_Superbonus")
        '
        'butStampe_Ecobonus
        '
        Me.butStampe_Ecobonus.AutoExpandOnClick = True
        Me.butStampe_Ecobonus.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_Ecobonus.Name = "butStampe_Ecobonus"
        Me.butStampe_Ecobonus.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_RelazioneCompila_Ecobonus, Me.butStampe_AQE_Ecobonus, Me.butStampe_RelazioneScenario_Ecobonus, Me.btnStampa_CreaAPE_Ecobonus, Me.butStampe_PraticheENEA_Ecobonus, Me.butStampe_Asseverazione_Ecobonus, Me.btnStampe_Ecobonus_Altro})
        Me.butStampe_Ecobonus.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_Ecobonus, "butStampe_Ecobonus")
        '
        'butStampe_RelazioneCompila_Ecobonus
        '
        Me.butStampe_RelazioneCompila_Ecobonus.Name = "butStampe_RelazioneCompila_Ecobonus"
        resources.ApplyResources(Me.butStampe_RelazioneCompila_Ecobonus, "butStampe_RelazioneCompila_Ecobonus")
        '
        'butStampe_AQE_Ecobonus
        '
        Me.butStampe_AQE_Ecobonus.Name = "butStampe_AQE_Ecobonus"
        resources.ApplyResources(Me.butStampe_AQE_Ecobonus, "butStampe_AQE_Ecobonus")
        '
        'butStampe_RelazioneScenario_Ecobonus
        '
        Me.butStampe_RelazioneScenario_Ecobonus.Name = "butStampe_RelazioneScenario_Ecobonus"
        resources.ApplyResources(Me.butStampe_RelazioneScenario_Ecobonus, "butStampe_RelazioneScenario_Ecobonus")
        '
        'btnStampa_CreaAPE_Ecobonus
        '
        Me.btnStampa_CreaAPE_Ecobonus.Name = "btnStampa_CreaAPE_Ecobonus"
        resources.ApplyResources(Me.btnStampa_CreaAPE_Ecobonus, "btnStampa_CreaAPE_Ecobonus")
        '
        'butStampe_PraticheENEA_Ecobonus
        '
        Me.butStampe_PraticheENEA_Ecobonus.Name = "butStampe_PraticheENEA_Ecobonus"
        resources.ApplyResources(Me.butStampe_PraticheENEA_Ecobonus, "butStampe_PraticheENEA_Ecobonus")
        '
        'butStampe_Asseverazione_Ecobonus
        '
        Me.butStampe_Asseverazione_Ecobonus.Name = "butStampe_Asseverazione_Ecobonus"
        resources.ApplyResources(Me.butStampe_Asseverazione_Ecobonus, "butStampe_Asseverazione_Ecobonus")
        '
        'btnStampe_Ecobonus_Altro
        '
        Me.btnStampe_Ecobonus_Altro.Name = "btnStampe_Ecobonus_Altro"
        Me.btnStampe_Ecobonus_Altro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampe_Modello_Ecobonus, Me.btnStampe_ModelloRelx_Ecobonus, Me.btnStampe_DettaglioIsolamento_Ecobonus, Me.btnStampe_DettagliCalcolo_Ecobonus, Me.btnStampe_Strutture_Ecobonus, Me.btnStampe_FEM_Ecobonus, Me.btnStampe_SchemiIdraulici_Ecobonus, Me.btnStampe_Invernale_Ecobonus, Me.btnStampe_Estivo_Ecobonus})
        resources.ApplyResources(Me.btnStampe_Ecobonus_Altro, "btnStampe_Ecobonus_Altro")
        '
        'btnStampe_Modello_Ecobonus
        '
        Me.btnStampe_Modello_Ecobonus.Name = "btnStampe_Modello_Ecobonus"
        resources.ApplyResources(Me.btnStampe_Modello_Ecobonus, "btnStampe_Modello_Ecobonus")
        '
        'btnStampe_ModelloRelx_Ecobonus
        '
        Me.btnStampe_ModelloRelx_Ecobonus.Name = "btnStampe_ModelloRelx_Ecobonus"
        resources.ApplyResources(Me.btnStampe_ModelloRelx_Ecobonus, "btnStampe_ModelloRelx_Ecobonus")
        '
        'btnStampe_DettaglioIsolamento_Ecobonus
        '
        Me.btnStampe_DettaglioIsolamento_Ecobonus.Name = "btnStampe_DettaglioIsolamento_Ecobonus"
        resources.ApplyResources(Me.btnStampe_DettaglioIsolamento_Ecobonus, "btnStampe_DettaglioIsolamento_Ecobonus")
        '
        'btnStampe_DettagliCalcolo_Ecobonus
        '
        Me.btnStampe_DettagliCalcolo_Ecobonus.Name = "btnStampe_DettagliCalcolo_Ecobonus"
        resources.ApplyResources(Me.btnStampe_DettagliCalcolo_Ecobonus, "btnStampe_DettagliCalcolo_Ecobonus")
        '
        'btnStampe_Strutture_Ecobonus
        '
        Me.btnStampe_Strutture_Ecobonus.Name = "btnStampe_Strutture_Ecobonus"
        resources.ApplyResources(Me.btnStampe_Strutture_Ecobonus, "btnStampe_Strutture_Ecobonus")
        '
        'btnStampe_FEM_Ecobonus
        '
        Me.btnStampe_FEM_Ecobonus.Name = "btnStampe_FEM_Ecobonus"
        resources.ApplyResources(Me.btnStampe_FEM_Ecobonus, "btnStampe_FEM_Ecobonus")
        '
        'btnStampe_SchemiIdraulici_Ecobonus
        '
        Me.btnStampe_SchemiIdraulici_Ecobonus.Name = "btnStampe_SchemiIdraulici_Ecobonus"
        resources.ApplyResources(Me.btnStampe_SchemiIdraulici_Ecobonus, "btnStampe_SchemiIdraulici_Ecobonus")
        '
        'btnStampe_Invernale_Ecobonus
        '
        Me.btnStampe_Invernale_Ecobonus.Name = "btnStampe_Invernale_Ecobonus"
        resources.ApplyResources(Me.btnStampe_Invernale_Ecobonus, "btnStampe_Invernale_Ecobonus")
        '
        'btnStampe_Estivo_Ecobonus
        '
        Me.btnStampe_Estivo_Ecobonus.Name = "btnStampe_Estivo_Ecobonus"
        resources.ApplyResources(Me.btnStampe_Estivo_Ecobonus, "btnStampe_Estivo_Ecobonus")
        '
        'butStampe_BonusFacciate
        '
        Me.butStampe_BonusFacciate.AutoExpandOnClick = True
        Me.butStampe_BonusFacciate.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.butStampe_BonusFacciate.Name = "butStampe_BonusFacciate"
        Me.butStampe_BonusFacciate.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.butStampe_RelazioneCompila_Facciate, Me.butStampe_AQE_Facciate, Me.butStampe_RelazioneScenario_Facciate, Me.btnStampa_CreaAPE_Facciate, Me.butStampe_Asseverazione_Facciate, Me.btnStampe_Facciate_Altro})
        Me.butStampe_BonusFacciate.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.butStampe_BonusFacciate, "butStampe_BonusFacciate")
        '
        'butStampe_RelazioneCompila_Facciate
        '
        Me.butStampe_RelazioneCompila_Facciate.Name = "butStampe_RelazioneCompila_Facciate"
        resources.ApplyResources(Me.butStampe_RelazioneCompila_Facciate, "butStampe_RelazioneCompila_Facciate")
        '
        'butStampe_AQE_Facciate
        '
        Me.butStampe_AQE_Facciate.Name = "butStampe_AQE_Facciate"
        resources.ApplyResources(Me.butStampe_AQE_Facciate, "butStampe_AQE_Facciate")
        '
        'butStampe_RelazioneScenario_Facciate
        '
        Me.butStampe_RelazioneScenario_Facciate.Name = "butStampe_RelazioneScenario_Facciate"
        resources.ApplyResources(Me.butStampe_RelazioneScenario_Facciate, "butStampe_RelazioneScenario_Facciate")
        '
        'btnStampa_CreaAPE_Facciate
        '
        Me.btnStampa_CreaAPE_Facciate.Name = "btnStampa_CreaAPE_Facciate"
        resources.ApplyResources(Me.btnStampa_CreaAPE_Facciate, "btnStampa_CreaAPE_Facciate")
        '
        'butStampe_Asseverazione_Facciate
        '
        Me.butStampe_Asseverazione_Facciate.Name = "butStampe_Asseverazione_Facciate"
        resources.ApplyResources(Me.butStampe_Asseverazione_Facciate, "butStampe_Asseverazione_Facciate")
        '
        'btnStampe_Facciate_Altro
        '
        Me.btnStampe_Facciate_Altro.Name = "btnStampe_Facciate_Altro"
        Me.btnStampe_Facciate_Altro.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnStampe_Modello_Facciate, Me.btnStampe_ModelloRelx_Facciate, Me.btnStampe_DettaglioIsolamento_Facciate, Me.btnStampe_DettagliCalcolo_Facciate, Me.btnStampe_Strutture_Facciate, Me.btnStampe_FEM_Facciate, Me.btnStampe_SchemiIdraulici_Facciate, Me.btnStampe_Invernale_Facciate, Me.btnStampe_Estivo_Facciate})
        resources.ApplyResources(Me.btnStampe_Facciate_Altro, "btnStampe_Facciate_Altro")
        '
        'btnStampe_Modello_Facciate
        '
        Me.btnStampe_Modello_Facciate.Name = "btnStampe_Modello_Facciate"
        resources.ApplyResources(Me.btnStampe_Modello_Facciate, "btnStampe_Modello_Facciate")
        '
        'btnStampe_ModelloRelx_Facciate
        '
        Me.btnStampe_ModelloRelx_Facciate.Name = "btnStampe_ModelloRelx_Facciate"
        resources.ApplyResources(Me.btnStampe_ModelloRelx_Facciate, "btnStampe_ModelloRelx_Facciate")
        '
        'btnStampe_DettaglioIsolamento_Facciate
        '
        Me.btnStampe_DettaglioIsolamento_Facciate.Name = "btnStampe_DettaglioIsolamento_Facciate"
        resources.ApplyResources(Me.btnStampe_DettaglioIsolamento_Facciate, "btnStampe_DettaglioIsolamento_Facciate")
        '
        'btnStampe_DettagliCalcolo_Facciate
        '
        Me.btnStampe_DettagliCalcolo_Facciate.Name = "btnStampe_DettagliCalcolo_Facciate"
        resources.ApplyResources(Me.btnStampe_DettagliCalcolo_Facciate, "btnStampe_DettagliCalcolo_Facciate")
        '
        'btnStampe_Strutture_Facciate
        '
        Me.btnStampe_Strutture_Facciate.Name = "btnStampe_Strutture_Facciate"
        resources.ApplyResources(Me.btnStampe_Strutture_Facciate, "btnStampe_Strutture_Facciate")
        '
        'btnStampe_FEM_Facciate
        '
        Me.btnStampe_FEM_Facciate.Name = "btnStampe_FEM_Facciate"
        resources.ApplyResources(Me.btnStampe_FEM_Facciate, "btnStampe_FEM_Facciate")
        '
        'btnStampe_SchemiIdraulici_Facciate
        '
        Me.btnStampe_SchemiIdraulici_Facciate.Name = "btnStampe_SchemiIdraulici_Facciate"
        resources.ApplyResources(Me.btnStampe_SchemiIdraulici_Facciate, "btnStampe_SchemiIdraulici_Facciate")
        '
        'btnStampe_Invernale_Facciate
        '
        Me.btnStampe_Invernale_Facciate.Name = "btnStampe_Invernale_Facciate"
        resources.ApplyResources(Me.btnStampe_Invernale_Facciate, "btnStampe_Invernale_Facciate")
        '
        'btnStampe_Estivo_Facciate
        '
        Me.btnStampe_Estivo_Facciate.Name = "btnStampe_Estivo_Facciate"
        resources.ApplyResources(Me.btnStampe_Estivo_Facciate, "btnStampe_Estivo_Facciate")
        '
        'RibbonPanelCAM
        '
        Me.RibbonPanelCAM.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonPanelCAM.Controls.Add(Me.RibbonBarCAM_Last)
        Me.RibbonPanelCAM.Controls.Add(Me.RibbonBarCAM_Stampa)
        Me.RibbonPanelCAM.Controls.Add(Me.RibbonBarCAM_Calcolo)
        resources.ApplyResources(Me.RibbonPanelCAM, "RibbonPanelCAM")
        Me.RibbonPanelCAM.Name = "RibbonPanelCAM"
        Me.RibbonPanelCAM.StretchLastRibbonBar = True
        Me.RibbonPanelCAM.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCAM.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelCAM.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCAM_Last
        '
        Me.RibbonBarCAM_Last.AutoOverflowEnabled = True
        Me.RibbonBarCAM_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCAM_Last, "RibbonBarCAM_Last")
        Me.RibbonBarCAM_Last.DragDropSupport = True
        Me.RibbonBarCAM_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCAM_Last.Name = "RibbonBarCAM_Last"
        Me.RibbonBarCAM_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarCAM_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarCAM_Stampa
        '
        Me.RibbonBarCAM_Stampa.AutoOverflowEnabled = True
        Me.RibbonBarCAM_Stampa.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Stampa.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Stampa.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCAM_Stampa, "RibbonBarCAM_Stampa")
        Me.RibbonBarCAM_Stampa.DragDropSupport = True
        Me.RibbonBarCAM_Stampa.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCAM_Decreto, Me.btnCAM_Riciclabilita, Me.btnCAM_Esporta, Me.btnCAM_Stampa, Me.btnCAM_Relazione, Me.btnCAM_Asseverazione})
        Me.RibbonBarCAM_Stampa.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCAM_Stampa.Name = "RibbonBarCAM_Stampa"
        Me.RibbonBarCAM_Stampa.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarCAM_Stampa.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Stampa.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCAM_Decreto
        '
        Me.btnCAM_Decreto.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Decreto.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Decreto.Name = "btnCAM_Decreto"
        Me.btnCAM_Decreto.ShowSubItems = False
        Me.btnCAM_Decreto.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Decreto, "btnCAM_Decreto")
        '
        'btnCAM_Riciclabilita
        '
        Me.btnCAM_Riciclabilita.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Riciclabilita.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Riciclabilita.Name = "btnCAM_Riciclabilita"
        Me.btnCAM_Riciclabilita.ShowSubItems = False
        Me.btnCAM_Riciclabilita.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Riciclabilita, "btnCAM_Riciclabilita")
        '
        'btnCAM_Esporta
        '
        Me.btnCAM_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Esporta.Name = "btnCAM_Esporta"
        Me.btnCAM_Esporta.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCAM_EsportazioneSingola, Me.btnCAM_EsportazioneCompleta})
        Me.btnCAM_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Esporta, "btnCAM_Esporta")
        '
        'btnCAM_EsportazioneSingola
        '
        Me.btnCAM_EsportazioneSingola.Name = "btnCAM_EsportazioneSingola"
        resources.ApplyResources(Me.btnCAM_EsportazioneSingola, "btnCAM_EsportazioneSingola")
        '
        'btnCAM_EsportazioneCompleta
        '
        Me.btnCAM_EsportazioneCompleta.Name = "btnCAM_EsportazioneCompleta"
        resources.ApplyResources(Me.btnCAM_EsportazioneCompleta, "btnCAM_EsportazioneCompleta")
        '
        'btnCAM_Stampa
        '
        Me.btnCAM_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Stampa.Name = "btnCAM_Stampa"
        Me.btnCAM_Stampa.ShowSubItems = False
        Me.btnCAM_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Stampa, "btnCAM_Stampa")
        '
        'btnCAM_Relazione
        '
        Me.btnCAM_Relazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Relazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Relazione.Name = "btnCAM_Relazione"
        Me.btnCAM_Relazione.ShowSubItems = False
        Me.btnCAM_Relazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Relazione, "btnCAM_Relazione")
        '
        'btnCAM_Asseverazione
        '
        Me.btnCAM_Asseverazione.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Asseverazione.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Asseverazione.Name = "btnCAM_Asseverazione"
        Me.btnCAM_Asseverazione.ShowSubItems = False
        Me.btnCAM_Asseverazione.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Asseverazione, "btnCAM_Asseverazione")
        '
        'RibbonBarCAM_Calcolo
        '
        Me.RibbonBarCAM_Calcolo.AutoOverflowEnabled = True
        Me.RibbonBarCAM_Calcolo.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Calcolo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Calcolo.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarCAM_Calcolo, "RibbonBarCAM_Calcolo")
        Me.RibbonBarCAM_Calcolo.DragDropSupport = True
        Me.RibbonBarCAM_Calcolo.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCAM_Calcola})
        Me.RibbonBarCAM_Calcolo.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarCAM_Calcolo.Name = "RibbonBarCAM_Calcolo"
        Me.RibbonBarCAM_Calcolo.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarCAM_Calcolo.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarCAM_Calcolo.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnCAM_Calcola
        '
        Me.btnCAM_Calcola.AutoExpandOnClick = True
        Me.btnCAM_Calcola.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnCAM_Calcola.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnCAM_Calcola.Name = "btnCAM_Calcola"
        Me.btnCAM_Calcola.ShowSubItems = False
        Me.btnCAM_Calcola.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnCAM_232, Me.btnCAM_232_Top, Me.btnCAM_233, Me.btnCAM_2351, Me.btnCAM_2352, Me.btnCAM_2353, Me.btnCAM_2356, Me.btnCAM_2357, Me.btnCAM_241, Me.btnCAM_263, Me.btnCAM_CalcolaTutto})
        Me.btnCAM_Calcola.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnCAM_Calcola, "btnCAM_Calcola")
        '
        'btnCAM_232
        '
        Me.btnCAM_232.Name = "btnCAM_232"
        resources.ApplyResources(Me.btnCAM_232, "btnCAM_232")
        '
        'btnCAM_232_Top
        '
        Me.btnCAM_232_Top.Name = "btnCAM_232_Top"
        resources.ApplyResources(Me.btnCAM_232_Top, "btnCAM_232_Top")
        '
        'btnCAM_233
        '
        Me.btnCAM_233.Name = "btnCAM_233"
        resources.ApplyResources(Me.btnCAM_233, "btnCAM_233")
        '
        'btnCAM_2351
        '
        Me.btnCAM_2351.Name = "btnCAM_2351"
        resources.ApplyResources(Me.btnCAM_2351, "btnCAM_2351")
        '
        'btnCAM_2352
        '
        Me.btnCAM_2352.Name = "btnCAM_2352"
        resources.ApplyResources(Me.btnCAM_2352, "btnCAM_2352")
        '
        'btnCAM_2353
        '
        Me.btnCAM_2353.Name = "btnCAM_2353"
        resources.ApplyResources(Me.btnCAM_2353, "btnCAM_2353")
        '
        'btnCAM_2356
        '
        Me.btnCAM_2356.Name = "btnCAM_2356"
        resources.ApplyResources(Me.btnCAM_2356, "btnCAM_2356")
        '
        'btnCAM_2357
        '
        Me.btnCAM_2357.Name = "btnCAM_2357"
        resources.ApplyResources(Me.btnCAM_2357, "btnCAM_2357")
        '
        'btnCAM_241
        '
        Me.btnCAM_241.Name = "btnCAM_241"
        resources.ApplyResources(Me.btnCAM_241, "btnCAM_241")
        '
        'btnCAM_263
        '
        Me.btnCAM_263.Name = "btnCAM_263"
        resources.ApplyResources(Me.btnCAM_263, "btnCAM_263")
        '
        'btnCAM_CalcolaTutto
        '
        Me.btnCAM_CalcolaTutto.BeginGroup = True
        Me.btnCAM_CalcolaTutto.Name = "btnCAM_CalcolaTutto"
        resources.ApplyResources(Me.btnCAM_CalcolaTutto, "btnCAM_CalcolaTutto")
        '
        'RibbonPanelBollette
        '
        Me.RibbonPanelBollette.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBollette_Last)
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBollette_Strumenti2)
        Me.RibbonPanelBollette.Controls.Add(Me.RibbonBarBollette_Strumenti)
        resources.ApplyResources(Me.RibbonPanelBollette, "RibbonPanelBollette")
        Me.RibbonPanelBollette.Name = "RibbonPanelBollette"
        Me.RibbonPanelBollette.StretchLastRibbonBar = True
        Me.RibbonPanelBollette.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelBollette.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelBollette.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBollette_Last
        '
        Me.RibbonBarBollette_Last.AutoOverflowEnabled = True
        Me.RibbonBarBollette_Last.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBollette_Last, "RibbonBarBollette_Last")
        Me.RibbonBarBollette_Last.DragDropSupport = True
        Me.RibbonBarBollette_Last.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBollette_Last.Name = "RibbonBarBollette_Last"
        Me.RibbonBarBollette_Last.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarBollette_Last.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Last.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBollette_Strumenti2
        '
        Me.RibbonBarBollette_Strumenti2.AutoOverflowEnabled = True
        Me.RibbonBarBollette_Strumenti2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBollette_Strumenti2, "RibbonBarBollette_Strumenti2")
        Me.RibbonBarBollette_Strumenti2.DragDropSupport = True
        Me.RibbonBarBollette_Strumenti2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBollette_Strumenti2.Name = "RibbonBarBollette_Strumenti2"
        Me.RibbonBarBollette_Strumenti2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarBollette_Strumenti2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarBollette_Strumenti
        '
        Me.RibbonBarBollette_Strumenti.AutoOverflowEnabled = True
        Me.RibbonBarBollette_Strumenti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarBollette_Strumenti, "RibbonBarBollette_Strumenti")
        Me.RibbonBarBollette_Strumenti.DragDropSupport = True
        Me.RibbonBarBollette_Strumenti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarBollette_Strumenti.Name = "RibbonBarBollette_Strumenti"
        Me.RibbonBarBollette_Strumenti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarBollette_Strumenti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarBollette_Strumenti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonPanelZone
        '
        Me.RibbonPanelZone.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Last2)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Tasti)
        Me.RibbonPanelZone.Controls.Add(Me.RibbonBarZone_Edificio)
        resources.ApplyResources(Me.RibbonPanelZone, "RibbonPanelZone")
        Me.RibbonPanelZone.Name = "RibbonPanelZone"
        Me.RibbonPanelZone.StretchLastRibbonBar = True
        Me.RibbonPanelZone.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelZone.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanelZone.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarZone_Last2
        '
        Me.RibbonBarZone_Last2.AutoOverflowEnabled = True
        Me.RibbonBarZone_Last2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Last2, "RibbonBarZone_Last2")
        Me.RibbonBarZone_Last2.DragDropSupport = True
        Me.RibbonBarZone_Last2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Last2.Name = "RibbonBarZone_Last2"
        Me.RibbonBarZone_Last2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarZone_Last2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Last2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBarZone_Tasti
        '
        Me.RibbonBarZone_Tasti.AutoOverflowEnabled = True
        Me.RibbonBarZone_Tasti.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Tasti.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Tasti.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Tasti, "RibbonBarZone_Tasti")
        Me.RibbonBarZone_Tasti.DragDropSupport = True
        Me.RibbonBarZone_Tasti.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnUI_Modifica, Me.btnUI_Elimina, Me.btnUI_Duplica, Me.btnZone_Modifica, Me.btnZone_Elimina, Me.btnZone_Duplica, Me.btnLocale_Modifica, Me.btnLocale_Elimina, Me.btnLocale_Duplica, Me.btnEdificio_Elimina, Me.btnEdificio_Duplica, Me.btnZonaConf_Modifica, Me.btnZonaConf_Elimina, Me.btnZonaConf_Duplica, Me.btnZone_Importa, Me.btnZone_Esporta})
        Me.RibbonBarZone_Tasti.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Tasti.Name = "RibbonBarZone_Tasti"
        Me.RibbonBarZone_Tasti.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarZone_Tasti.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Tasti.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnUI_Modifica
        '
        Me.btnUI_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUI_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUI_Modifica.Name = "btnUI_Modifica"
        Me.btnUI_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUI_Modifica, "btnUI_Modifica")
        Me.btnUI_Modifica.Visible = False
        '
        'btnUI_Elimina
        '
        Me.btnUI_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUI_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUI_Elimina.Name = "btnUI_Elimina"
        Me.btnUI_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUI_Elimina, "btnUI_Elimina")
        Me.btnUI_Elimina.Visible = False
        '
        'btnUI_Duplica
        '
        Me.btnUI_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUI_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUI_Duplica.Name = "btnUI_Duplica"
        Me.btnUI_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUI_Duplica, "btnUI_Duplica")
        Me.btnUI_Duplica.Visible = False
        '
        'btnZone_Modifica
        '
        Me.btnZone_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Modifica.Name = "btnZone_Modifica"
        Me.btnZone_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Modifica, "btnZone_Modifica")
        '
        'btnZone_Elimina
        '
        Me.btnZone_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Elimina.Name = "btnZone_Elimina"
        Me.btnZone_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Elimina, "btnZone_Elimina")
        '
        'btnZone_Duplica
        '
        Me.btnZone_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Duplica.Name = "btnZone_Duplica"
        Me.btnZone_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Duplica, "btnZone_Duplica")
        '
        'btnLocale_Modifica
        '
        Me.btnLocale_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLocale_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLocale_Modifica.Name = "btnLocale_Modifica"
        Me.btnLocale_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLocale_Modifica, "btnLocale_Modifica")
        Me.btnLocale_Modifica.Visible = False
        '
        'btnLocale_Elimina
        '
        Me.btnLocale_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLocale_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLocale_Elimina.Name = "btnLocale_Elimina"
        Me.btnLocale_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLocale_Elimina, "btnLocale_Elimina")
        Me.btnLocale_Elimina.Visible = False
        '
        'btnLocale_Duplica
        '
        Me.btnLocale_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLocale_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLocale_Duplica.Name = "btnLocale_Duplica"
        Me.btnLocale_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLocale_Duplica, "btnLocale_Duplica")
        Me.btnLocale_Duplica.Visible = False
        '
        'btnEdificio_Elimina
        '
        Me.btnEdificio_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEdificio_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEdificio_Elimina.Name = "btnEdificio_Elimina"
        Me.btnEdificio_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnEdificio_Elimina, "btnEdificio_Elimina")
        Me.btnEdificio_Elimina.Visible = False
        '
        'btnEdificio_Duplica
        '
        Me.btnEdificio_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEdificio_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEdificio_Duplica.Name = "btnEdificio_Duplica"
        Me.btnEdificio_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnEdificio_Duplica, "btnEdificio_Duplica")
        Me.btnEdificio_Duplica.Visible = False
        '
        'btnZonaConf_Modifica
        '
        Me.btnZonaConf_Modifica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZonaConf_Modifica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZonaConf_Modifica.Name = "btnZonaConf_Modifica"
        Me.btnZonaConf_Modifica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZonaConf_Modifica, "btnZonaConf_Modifica")
        Me.btnZonaConf_Modifica.Visible = False
        '
        'btnZonaConf_Elimina
        '
        Me.btnZonaConf_Elimina.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZonaConf_Elimina.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZonaConf_Elimina.Name = "btnZonaConf_Elimina"
        Me.btnZonaConf_Elimina.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZonaConf_Elimina, "btnZonaConf_Elimina")
        Me.btnZonaConf_Elimina.Visible = False
        '
        'btnZonaConf_Duplica
        '
        Me.btnZonaConf_Duplica.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZonaConf_Duplica.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZonaConf_Duplica.Name = "btnZonaConf_Duplica"
        Me.btnZonaConf_Duplica.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZonaConf_Duplica, "btnZonaConf_Duplica")
        Me.btnZonaConf_Duplica.Visible = False
        '
        'btnZone_Importa
        '
        Me.btnZone_Importa.BeginGroup = True
        Me.btnZone_Importa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Importa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Importa.Name = "btnZone_Importa"
        Me.btnZone_Importa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Importa, "btnZone_Importa")
        '
        'btnZone_Esporta
        '
        Me.btnZone_Esporta.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Esporta.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Esporta.Name = "btnZone_Esporta"
        Me.btnZone_Esporta.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZone_Esporta, "btnZone_Esporta")
        '
        'RibbonBarZone_Edificio
        '
        Me.RibbonBarZone_Edificio.AutoOverflowEnabled = True
        Me.RibbonBarZone_Edificio.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Edificio.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Edificio.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBarZone_Edificio, "RibbonBarZone_Edificio")
        Me.RibbonBarZone_Edificio.DragDropSupport = True
        Me.RibbonBarZone_Edificio.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnEdificio_Nuovo, Me.btnUI_Nuova, Me.btnZone_Nuova, Me.btnLocale_Nuovo, Me.btnZonaConf_Nuova})
        Me.RibbonBarZone_Edificio.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBarZone_Edificio.Name = "RibbonBarZone_Edificio"
        Me.RibbonBarZone_Edificio.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RibbonBarZone_Edificio.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarZone_Edificio.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btnEdificio_Nuovo
        '
        Me.btnEdificio_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnEdificio_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnEdificio_Nuovo.Name = "btnEdificio_Nuovo"
        Me.btnEdificio_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnEdificio_Nuovo, "btnEdificio_Nuovo")
        '
        'btnUI_Nuova
        '
        Me.btnUI_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnUI_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnUI_Nuova.Name = "btnUI_Nuova"
        Me.btnUI_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnUI_Nuova, "btnUI_Nuova")
        '
        'btnZone_Nuova
        '
        Me.btnZone_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZone_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZone_Nuova.Name = "btnZone_Nuova"
        resources.ApplyResources(Me.btnZone_Nuova, "btnZone_Nuova")
        '
        'btnLocale_Nuovo
        '
        Me.btnLocale_Nuovo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnLocale_Nuovo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnLocale_Nuovo.Name = "btnLocale_Nuovo"
        Me.btnLocale_Nuovo.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnLocale_Nuovo, "btnLocale_Nuovo")
        '
        'btnZonaConf_Nuova
        '
        Me.btnZonaConf_Nuova.AutoExpandOnClick = True
        Me.btnZonaConf_Nuova.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnZonaConf_Nuova.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnZonaConf_Nuova.Name = "btnZonaConf_Nuova"
        Me.btnZonaConf_Nuova.ShowSubItems = False
        Me.btnZonaConf_Nuova.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnZonaConf_Nuova_SerraSolare, Me.btnZonaConf_Nuova_AppConf, Me.btnZonaConf_Nuova_Cantina, Me.btnZonaConf_Nuova_Garage, Me.btnZonaConf_Nuova_VanoScale, Me.btnZonaConf_Nuova_Sottotetto, Me.btnZonaConf_Nuova_Altro})
        Me.btnZonaConf_Nuova.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnZonaConf_Nuova, "btnZonaConf_Nuova")
        '
        'btnZonaConf_Nuova_SerraSolare
        '
        Me.btnZonaConf_Nuova_SerraSolare.Name = "btnZonaConf_Nuova_SerraSolare"
        resources.ApplyResources(Me.btnZonaConf_Nuova_SerraSolare, "btnZonaConf_Nuova_SerraSolare")
        '
        'btnZonaConf_Nuova_AppConf
        '
        Me.btnZonaConf_Nuova_AppConf.Name = "btnZonaConf_Nuova_AppConf"
        resources.ApplyResources(Me.btnZonaConf_Nuova_AppConf, "btnZonaConf_Nuova_AppConf")
        '
        'btnZonaConf_Nuova_Cantina
        '
        Me.btnZonaConf_Nuova_Cantina.Name = "btnZonaConf_Nuova_Cantina"
        resources.ApplyResources(Me.btnZonaConf_Nuova_Cantina, "btnZonaConf_Nuova_Cantina")
        '
        'btnZonaConf_Nuova_Garage
        '
        Me.btnZonaConf_Nuova_Garage.Name = "btnZonaConf_Nuova_Garage"
        resources.ApplyResources(Me.btnZonaConf_Nuova_Garage, "btnZonaConf_Nuova_Garage")
        '
        'btnZonaConf_Nuova_VanoScale
        '
        Me.btnZonaConf_Nuova_VanoScale.Name = "btnZonaConf_Nuova_VanoScale"
        resources.ApplyResources(Me.btnZonaConf_Nuova_VanoScale, "btnZonaConf_Nuova_VanoScale")
        '
        'btnZonaConf_Nuova_Sottotetto
        '
        Me.btnZonaConf_Nuova_Sottotetto.Name = "btnZonaConf_Nuova_Sottotetto"
        resources.ApplyResources(Me.btnZonaConf_Nuova_Sottotetto, "btnZonaConf_Nuova_Sottotetto")
        '
        'btnZonaConf_Nuova_Altro
        '
        Me.btnZonaConf_Nuova_Altro.Name = "btnZonaConf_Nuova_Altro"
        resources.ApplyResources(Me.btnZonaConf_Nuova_Altro, "btnZonaConf_Nuova_Altro")
        '
        'newTabRelazione
        '
        Me.newTabRelazione.Checked = True
        Me.newTabRelazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabRelazione.Name = "newTabRelazione"
        Me.newTabRelazione.Panel = Me.RibbonPanelRelazione
        resources.ApplyResources(Me.newTabRelazione, "newTabRelazione")
        Me.newTabRelazione.Visible = False
        '
        'newTabZone
        '
        Me.newTabZone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabZone.Name = "newTabZone"
        Me.newTabZone.Panel = Me.RibbonPanelZone
        resources.ApplyResources(Me.newTabZone, "newTabZone")
        Me.newTabZone.Visible = False
        '
        'newTabStrutture
        '
        Me.newTabStrutture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabStrutture.Name = "newTabStrutture"
        Me.newTabStrutture.Panel = Me.RibbonPanelStrutture
        resources.ApplyResources(Me.newTabStrutture, "newTabStrutture")
        Me.newTabStrutture.Visible = False
        '
        'newTabInvolucro
        '
        Me.newTabInvolucro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabInvolucro.Name = "newTabInvolucro"
        Me.newTabInvolucro.Panel = Me.RibbonPanelInvolucro
        resources.ApplyResources(Me.newTabInvolucro, "newTabInvolucro")
        Me.newTabInvolucro.Visible = False
        '
        'NewTABImpianti
        '
        Me.NewTABImpianti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewTABImpianti.Name = "NewTABImpianti"
        Me.NewTABImpianti.Panel = Me.RibbonPanelImpianti
        resources.ApplyResources(Me.NewTABImpianti, "NewTABImpianti")
        Me.NewTABImpianti.Visible = False
        '
        'NewTABBolletteN
        '
        Me.NewTABBolletteN.Name = "NewTABBolletteN"
        Me.NewTABBolletteN.Panel = Me.RibbonPanelBollette
        resources.ApplyResources(Me.NewTABBolletteN, "NewTABBolletteN")
        Me.NewTABBolletteN.Visible = False
        '
        'newTabCalcolo
        '
        Me.newTabCalcolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabCalcolo.Name = "newTabCalcolo"
        Me.newTabCalcolo.Panel = Me.RibbonPanelCalcolo
        resources.ApplyResources(Me.newTabCalcolo, "newTabCalcolo")
        Me.newTabCalcolo.Visible = False
        '
        'newTABConfronta
        '
        Me.newTABConfronta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTABConfronta.Name = "newTABConfronta"
        Me.newTABConfronta.Panel = Me.RibbonPanelConfronta
        resources.ApplyResources(Me.newTABConfronta, "newTABConfronta")
        Me.newTABConfronta.Visible = False
        '
        'newTabVerifiche
        '
        Me.newTabVerifiche.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTabVerifiche.Name = "newTabVerifiche"
        Me.newTabVerifiche.Panel = Me.RibbonPanelVerifiche
        resources.ApplyResources(Me.newTabVerifiche, "newTabVerifiche")
        Me.newTabVerifiche.Visible = False
        '
        'newTABCam
        '
        Me.newTABCam.Cursor = System.Windows.Forms.Cursors.Hand
        Me.newTABCam.Name = "newTABCam"
        Me.newTABCam.Panel = Me.RibbonPanelCAM
        resources.ApplyResources(Me.newTABCam, "newTABCam")
        Me.newTABCam.Visible = False
        '
        'NewTABStampa
        '
        Me.NewTABStampa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewTABStampa.Name = "NewTABStampa"
        Me.NewTABStampa.Panel = Me.RibbonPanelStampa
        resources.ApplyResources(Me.NewTABStampa, "NewTABStampa")
        Me.NewTABStampa.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.AutoExpandOnClick = True
        Me.btnHelp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnHelp.Name = "btnHelp"
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        '
        'btnQuick_Nuovo
        '
        Me.btnQuick_Nuovo.Name = "btnQuick_Nuovo"
        resources.ApplyResources(Me.btnQuick_Nuovo, "btnQuick_Nuovo")
        '
        'btnQuick_Apri
        '
        Me.btnQuick_Apri.Name = "btnQuick_Apri"
        resources.ApplyResources(Me.btnQuick_Apri, "btnQuick_Apri")
        '
        'btnQuick_Salva
        '
        Me.btnQuick_Salva.Name = "btnQuick_Salva"
        resources.ApplyResources(Me.btnQuick_Salva, "btnQuick_Salva")
        '
        'btnQuick_IG
        '
        Me.btnQuick_IG.Name = "btnQuick_IG"
        resources.ApplyResources(Me.btnQuick_IG, "btnQuick_IG")
        '
        'btnInvolucro__Annulla
        '
        Me.btnInvolucro__Annulla.BeginGroup = True
        Me.btnInvolucro__Annulla.ImagePaddingVertical = 0
        Me.btnInvolucro__Annulla.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro__Annulla.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnInvolucro__Annulla.Name = "btnInvolucro__Annulla"
        Me.btnInvolucro__Annulla.SubItemsExpandWidth = 14
        '
        'btnInvolucro_Ripeti
        '
        Me.btnInvolucro_Ripeti.ImagePaddingVertical = 0
        Me.btnInvolucro_Ripeti.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Ripeti.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btnInvolucro_Ripeti.Name = "btnInvolucro_Ripeti"
        Me.btnInvolucro_Ripeti.SubItemsExpandWidth = 14
        '
        'btnQuick_Calcola
        '
        Me.btnQuick_Calcola.Name = "btnQuick_Calcola"
        resources.ApplyResources(Me.btnQuick_Calcola, "btnQuick_Calcola")
        '
        'btnQuick_Cloud
        '
        Me.btnQuick_Cloud.Name = "btnQuick_Cloud"
        resources.ApplyResources(Me.btnQuick_Cloud, "btnQuick_Cloud")
        '
        'lblAutosave
        '
        Me.lblAutosave.BeginGroup = True
        Me.lblAutosave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAutosave.Name = "lblAutosave"
        Me.lblAutosave.PaddingLeft = 2
        Me.lblAutosave.PaddingTop = 2
        resources.ApplyResources(Me.lblAutosave, "lblAutosave")
        '
        'btnQuickAutosave
        '
        Me.btnQuickAutosave.BeginGroup = True
        Me.btnQuickAutosave.ButtonWidth = 60
        Me.btnQuickAutosave.Name = "btnQuickAutosave"
        resources.ApplyResources(Me.btnQuickAutosave, "btnQuickAutosave")
        Me.btnQuickAutosave.SwitchFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnQuickAutosave.SwitchWidth = 16
        Me.btnQuickAutosave.TextPadding.Left = 3
        Me.btnQuickAutosave.TextPadding.Right = 3
        Me.btnQuickAutosave.Visible = False
        '
        'btnQuick2Autosave
        '
        Me.btnQuick2Autosave.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnQuick2Autosave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQuick2Autosave.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btnQuick2Autosave.Name = "btnQuick2Autosave"
        '
        'btnQuickDatiStudio
        '
        Me.btnQuickDatiStudio.Name = "btnQuickDatiStudio"
        resources.ApplyResources(Me.btnQuickDatiStudio, "btnQuickDatiStudio")
        '
        'btnInvolucro_Salva
        '
        Me.btnInvolucro_Salva.AutoCheckOnClick = True
        Me.btnInvolucro_Salva.Checked = True
        Me.btnInvolucro_Salva.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Salva.Name = "btnInvolucro_Salva"
        Me.btnInvolucro_Salva.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Salva, "btnInvolucro_Salva")
        '
        'btnInvolucro_Livello
        '
        Me.btnInvolucro_Livello.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Livello.Name = "btnInvolucro_Livello"
        resources.ApplyResources(Me.btnInvolucro_Livello, "btnInvolucro_Livello")
        Me.btnInvolucro_Livello.SubItemsExpandWidth = 14
        '
        'btnInvolucro_Stampa
        '
        Me.btnInvolucro_Stampa.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Stampa.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btnInvolucro_Stampa.Name = "btnInvolucro_Stampa"
        Me.btnInvolucro_Stampa.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.btnInvolucro_Stampa, "btnInvolucro_Stampa")
        '
        'btnInvolucro_Computo
        '
        Me.btnInvolucro_Computo.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnInvolucro_Computo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
    End Sub

#End Region

End Class
