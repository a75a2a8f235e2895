Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ProgressBar As ToolStripProgressBar
    Friend WithEvents linkFolderProgetti As ToolStripStatusLabel
    Friend WithEvents linkFolderTemp As ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As ToolStripStatusLabel
    Friend WithEvents linkFAQ As ToolStripStatusLabel
    Friend WithEvents lblStatus As ToolStripStatusLabel

    Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelExFolderRecenti As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelRecentiTitoloFolder As DevComponents.DotNetBar.LabelX
    Private WithEvents panelExFileRecenti As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Private WithEvents ItemPanelRecenti As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelRecentiTitoloFile As DevComponents.DotNetBar.LabelX
    Private WithEvents btnSuperTAB_Recents As DevComponents.DotNetBar.SuperTabItem


    Private WithEvents btnSuperTAB_Help_Filmati As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_NuovoProgetto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Private WithEvents ButtonItem22 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelWizard_Top As System.Windows.Forms.Panel
    Friend WithEvents PanelWizard_Next As System.Windows.Forms.Panel
    Friend WithEvents PanelWizard_Previous As System.Windows.Forms.Panel
    Private WithEvents btnSuperTAB_ImportaDaCAD_DXFDWG As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStatusStrip_CalcoloAutomatico As Syncfusion.Windows.Forms.Tools.StatusStripButton
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents SwitchButtonItem2 As DevComponents.DotNetBar.SwitchButtonItem
    Private WithEvents btnSuperTAB_ImportaCENED1_2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Esplora As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem


    Private WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Private WithEvents RibbonPanelInvolucro As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonPanelRelazione As DevComponents.DotNetBar.RibbonPanel


    Private WithEvents newTabRelazione As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents newTabInvolucro As DevComponents.DotNetBar.RibbonTabItem

#Region "Ribbon category Involucro"
    Private WithEvents RibbonBarInvolucro_ElementiEdificio As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarInvolucro_Immissione As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnInvolucro_Seleziona As DevComponents.DotNetBar.ButtonItem
#End Region


End Class
