Namespace TERMOLOG.CanneFumarie
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents RibbonBarStampa_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnStampa_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelAria As Panel
    Friend WithEvents CtrDatiAmbiente1 As ctrDatiAmbiente
    Friend WithEvents CtrGeneratoreSingolo1 As ctrGeneratoreSingolo
    Friend WithEvents CtrCanaleFumo1 As ctrCanale
    Friend WithEvents CtrCamino1 As ctrCamino
    Friend WithEvents PanelComignolo As Panel
    Friend WithEvents CtrComignolo1 As ctrComignolo
    Friend WithEvents RibbonBarDatiGenerali_Generatori As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnGeneratori_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnGeneratori_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnGeneratori_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer1 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents labelItem8 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CtrGeneratoreCamino1 As ctrGeneratoreCamino
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnQuick2Autosave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuickDatiStudio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnQuickAutosave As DevComponents.DotNetBar.SwitchButtonItem
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABCalcolo As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents PanelCalcolo As Panel
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Private WithEvents RibbonBar_Pratica_Archivio As DevComponents.DotNetBar.RibbonBar
    Private WithEvents butAnagrafica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnArchivio_Generatori As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCalcolo_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarCalcolo_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Calcola As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
