Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


    Private WithEvents btnInvolucro_Cancella As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarRelazione_DatiGenerali As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnInvolucro_tabella As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegno As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_SpezzaMuro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Orienta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Livello As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Muro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Porta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Finestra As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_FinestraSUP As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Pavimento As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Disegna_Soffitto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Copertura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_PonteH As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_PonteV As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_Locale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_ZonaNon As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegno_FromPuntoToLocale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegno_FromDXFToLocale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelCalcolo As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonPanelStampa As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents newTabCalcolo As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents NewTABStampa As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents RibbonBarCentrali_PrimarioRISC As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarClimaInvernale_ImpostazioniImpianto As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnImpianto_OpzioniGenerali As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnImpianto_NuovoGeneratoreH As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCalcolo_Calcolo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_Risultati As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarStampa_SingoleStrutture As DevComponents.DotNetBar.RibbonBar
    Private WithEvents butStampaStruttura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarStampa_StampeACE As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnStampa_AttestatoCertificazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_AttestatoQualificazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarStampa_StampeRelazionni As DevComponents.DotNetBar.RibbonBar
    Private WithEvents butStampe_Progetto_Invernale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butStampe_RelazioneCompila As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiInvolucro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiEnergiaPrimaria As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarInvolucro_Tabella As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnInvolucroTabella_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroTabella_Modifica As DevComponents.DotNetBar.ButtonItem

End Class
