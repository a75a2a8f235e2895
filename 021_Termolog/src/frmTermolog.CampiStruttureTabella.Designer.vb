Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnInvolucroTabella_Su As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Giu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Detrai As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_NonDetrai As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Sostituisci As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Riorienta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer19 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer20 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer21 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer22 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer23 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnSuperTAB_Chiudi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Trasforma_L10 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelZone As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonPanelStrutture As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents newTabZone As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents newTabStrutture As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnZone_Nuova As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZone_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZone_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnUI_Nuova As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnUI_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnUI_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZone_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarStrutture_ArchivioRelazione As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarStrutture_ArchivioGenerale As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnStrutture_Gen_Archivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Parete As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Porta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Serramento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Pavimento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Vetro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Copertura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Ponte As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer34 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnStrutture_Gen_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Preferite As DevComponents.DotNetBar.ButtonItem
End Class
