Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnCalcolo_Illuminazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnOpzioni_Illuminazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butStampe_Illuminazione As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSIW_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarClimaEstivo_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnSIW_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSIW_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSIW_Elimina As DevComponents.DotNetBar.ButtonItem

    Private WithEvents RibbonBarCentrali_UTA As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCentrali_UTA_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_UTA_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_UTA_Duplica As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSIC_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSIC_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSIC_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSIC_Opzioni As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnCentrali_Pannelli_Nuovo_Solare As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCentrali_Pannelli_Nuovo_Foto As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSuperTAB_Note As DevComponents.DotNetBar.ButtonItem

    Private WithEvents RibbonBarRelazione_Comune As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnRelazione_Comune As DevComponents.DotNetBar.ButtonItem


    Private WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnCalcolo_CalcoloCENED2 As DevComponents.DotNetBar.ButtonItem


    Private WithEvents butCalcolo_RisultatiDettagli_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiGenerazione_2014 As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Wizard As DevComponents.DotNetBar.ButtonItem

    Private WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer


    Private WithEvents btnStrutture_Rel_Cassonetto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStrutture_Gen_Cassonetto As DevComponents.DotNetBar.ButtonItem


    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip


    Private WithEvents btnInvolucro_CalcoloScambiTermici As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_CalcoloCaricoInvernale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_CalcoloCaricoEstivo As DevComponents.DotNetBar.ButtonItem


    Private WithEvents btnInvolucro_CalcoloOpzioniCaricoEstivo As DevComponents.DotNetBar.ButtonItem


    Private WithEvents butCalcolo_RisultatiInvolucroH_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiInvolucroC_2014 As DevComponents.DotNetBar.ButtonItem


End Class
