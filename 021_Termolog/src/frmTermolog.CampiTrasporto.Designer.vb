Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents butCalcolo_RisultatiInvolucroW_2014 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D_Tutto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D_Copertura As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D_Copertura_e_Locali As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D_SoloPianoCorrente As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_3D_2D As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_SchemaImpianto As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Disegna_Wizard_Ponti As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarInvolucro_3D As DevComponents.DotNetBar.RibbonBar
    Private WithEvents butCalcolo_EdificioRiferimento_Legge90 As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnCentrali_Pannelli_Nuovo_MiniEolico As DevComponents.DotNetBar.ButtonItem
    Public WithEvents btnInvolucro_Salva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esportare_SACE As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esportare_CEER As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esportare_Catasto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esportare_CENED20 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_ImportaCENED2_0 As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Importa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarLT_Trasporto As DevComponents.DotNetBar.RibbonBar
    Private WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnTrasporto_Su As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTrasporto_Giu As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnTrasporto_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnUI_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTrasporto_Nuovo_Ascen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTrasporto_Nuovo_MontaC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTrasporto_Nuovo_MontaS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents butCalcolo_RisultatiIlluminazione_2014 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_Esportare_CENED20 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_Esportare_CEER As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_NuovoInsieme As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnImpianto_DuplicaGeneratoreH As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer16 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnInvolucro_EsportaDisegno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_EsportaDisegno_DWG As DevComponents.DotNetBar.ButtonItem
End Class
