Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnConfronta_Modifica15459 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_Nuovo15459 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_SalvaImg As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_EliminaImg As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_img_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_img_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_img_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D_img_4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Stampa15459 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcoloDinamico_Calcolo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_EsportaUCREdil As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_Nuovo_Schedule As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_StampaDiagnosiDinamica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarConfronta_Nuovo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarCAM_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarCAM_Calcolo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCAM_Calcola As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents newTABCam As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents RibbonPanelCAM As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBarCAM_Stampa As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCAM_Relazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_Asseverazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_232 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_232_Top As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_233 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_2351 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_2352 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_2353 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_2356 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_2357 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_241 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCAM_CalcolaTutto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Calcolo_FLDm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarConfronta_Sismabonus As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButSismabonus As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butConvenevlarix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butSemplificato As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarSismabonus As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonPanelBollette As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBarBollette_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarBollette_Strumenti2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarBollette_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents NewTABBolletteN As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents RibbonBarStampa_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarStampa_RelazioneDiagnosiEnergetica As DevComponents.DotNetBar.RibbonBar

End Class
