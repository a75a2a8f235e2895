Namespace TERMOLOG.Contabilizzazione
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "tab Home"

#Region "gruppo globale"
#Region "pulsanti Top"
    Private WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnTop_Salva As DevComponents.DotNetBar.ButtonItem
#End Region
#End Region

#Region "gruppo Building"
    Private WithEvents RibbonBarCondo_Nuovo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCondominio_Nuovo_Edificio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Radiatore As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Appartamento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Contabilizzazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCondo_Modifica As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnCondominio_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Prima As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Dopo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Soggiorno As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Cucina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Camera_Letto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Bagno As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Corridoio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Monolocale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Bilocale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_TriLocale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Edificio_Due As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Edificio_Tre As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Nuovo_Edificio_n As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem7 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents GalleryContainer1 As DevComponents.DotNetBar.GalleryContainer
    Private WithEvents labelItem8 As DevComponents.DotNetBar.LabelItem
    Private WithEvents ButtonItem8 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem9 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem11 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarContabilizzazione_Nuovo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarContabilizzazione_Modifica As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnContabilizzazione_Duplica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnContabilizzazione_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnContabilizzazione_Nuovo_Vettore As DevComponents.DotNetBar.ButtonItem
#End Region

#End Region

End Class
End Namespace
