Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents btnInvolucro_EsportaDisegno_IFC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnQuick_IG As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucroIG_Sostituisci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarInvolucro_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnInvolucro_3D_IFC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Nuova_Grafica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Nuova_Tabellare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnZone_Nuova_Tabellare_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Nuova_Tabellare_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Nuova_Tabellare_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnZone_Nuova_Tabellare_4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents RibbonBarZone_Edificio As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnEdificio_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEdificio_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnEdificio_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZone_Importa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnZone_Esporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRelazione_APESmart As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnStampe_DettaglioIsolamento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampa_EsportaXML As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnConfronta_Wizard As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Calcolo_HPrimoT As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_LocaliAmbienti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_3D2D As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Export As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_StampaEsporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Analizza As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnInvolucro_Filo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Filo_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Filo_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Filo_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnConfronta_NuovoREN6 As DevComponents.DotNetBar.ButtonItem
End Class
