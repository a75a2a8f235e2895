Partial Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents btnDisegno_Copia_Attributi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Incolla_Elemento As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Incolla_Proprietà As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Ruota_90 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Ruota_meno90 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Ruota_Angolo As DevComponents.DotNetBar.ButtonItem

    Private WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnDisegno_Undo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Redo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Esporta_XLS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Esporta_DWG As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Importa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TABRelazione As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBarRelazione_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarRelazione_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnRelazione_Anagrafica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarDisegno_Calcolo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnDisegno_CC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Analizza As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CtrErrori1 As ctrErrori
    Friend WithEvents btnDisegno_Esporta_EMF As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Stampa_Raster As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Stampa_Vector As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCalcolo_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Analizza As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Esporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esporta_XLS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esporta_DXF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Esporta_EMF As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Relazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Stampa_Raster As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcolo_Stampa_vector As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCalcolo_Calcolo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCalcolo_Condizioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Calcolo As DevComponents.DotNetBar.ButtonItem
End Class
