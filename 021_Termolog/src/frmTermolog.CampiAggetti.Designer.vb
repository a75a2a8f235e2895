Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnZonaConf_Nuova_Altro As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarInvolucro_Aggetti As DevComponents.DotNetBar.RibbonBar
    'Aggetti
    Private WithEvents btnAggetti_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAggetti_NuovaOstruzione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAggetti_NuovoOrizzontale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAggetti_NuovoVerticale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer50 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnAggetto_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAggetto_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_CalcolaOmbre As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Rel_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer52 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer51 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents RibbonBarCalcolo_Esportazioni As DevComponents.DotNetBar.RibbonBar
    Private WithEvents PanelWizardTop As DevComponents.DotNetBar.LabelX
    Private WithEvents RibbonBarZone_Tasti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarRelazione_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarClimaInvernale_SI_H As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarStrutture_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarStampa_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarConfronta_Scenari As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnInvolucro__Annulla As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Ripeti As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Zoom_Tutto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna__Tramezzo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Computo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Private WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Private WithEvents btnStrutture_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents chkStrutture_Blu As DevComponents.DotNetBar.CheckBoxItem
    Private WithEvents chkStrutture_Copia As DevComponents.DotNetBar.CheckBoxItem
    Private WithEvents btnInvolucroEsporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Esportare As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Esportare2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_MuroVetrato As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Disegna_CoperturaVetrata As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_SincroMateriali As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butStampe_Progetto_Estivo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampeEstivo_Relazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampeEstivo_Dettagli As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butStampa_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_EliminaOmbre As DevComponents.DotNetBar.ButtonItem
End Class
