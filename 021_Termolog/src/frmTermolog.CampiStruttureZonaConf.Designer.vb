Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents ItemContainer35 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnStrutture_Rel_Parete As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Porta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Serramento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Pavimento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Copertura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Ponte As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Vetro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer36 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnStrutture_Rel_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer37 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer41 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer42 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer43 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnStrutture_Rel_SuTerreno As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelConfronta As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents newTABConfronta As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer45 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnImpianto_PrimarioGeneratoreRiscaldamento_Prima As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer46 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnQuick_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnQuick_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnQuick_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnQuick_Calcola As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegno_Ostacolo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Materiali_Materiali As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_OstacoloV As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_AggettoO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_AggettoV As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova_SerraSolare As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova_AppConf As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova_Cantina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova_Garage As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZonaConf_Nuova_VanoScale As DevComponents.DotNetBar.ButtonItem

End Class
