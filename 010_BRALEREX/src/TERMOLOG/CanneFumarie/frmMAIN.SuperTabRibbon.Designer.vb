Namespace TERMOLOG.CanneFumarie
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Private WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents superTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents PanelCamino As System.Windows.Forms.Panel
    Private WithEvents btnSuperTab_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSupertab_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelCanaleFumo As System.Windows.Forms.Panel
    Friend WithEvents PanelGeneratori As System.Windows.Forms.Panel
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Private WithEvents RibbonPanelCondo As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Private WithEvents TABDatiGenerali As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTop_New As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTop_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarDatiGenerali_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents CtrAlbero1 As TERMOLOG.CanneFumarie.ctrAlbero
    Friend WithEvents CtrDatiGenerali1 As TERMOLOG.CanneFumarie.ctrDatiGenerali
    Friend WithEvents PanelStampa As System.Windows.Forms.Panel
    Friend WithEvents PanelVerifiche As System.Windows.Forms.Panel
    Friend WithEvents PanelPaddingTop As System.Windows.Forms.Panel
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABStampa As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnSuperTab_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarStampa_Last As DevComponents.DotNetBar.RibbonBar
End Class
End Namespace
