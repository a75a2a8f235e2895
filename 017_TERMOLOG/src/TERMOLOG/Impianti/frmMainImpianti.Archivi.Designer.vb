Imports DevComponents.DotNetBar
Imports Microsoft.Win32

Imports System.Windows.Forms.DataVisualization.Charting

Namespace TERMOLOG.Impianti
Partial Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents btnArchivi_Curve As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Rubinetti As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Valvole As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_T As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Detentori As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_PAvimenti As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As Global.DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As Global.DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As Global.DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem2 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem4 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem5 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem6 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem7 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer1 As Global.DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents labelItem8 As Global.DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem8 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem9 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem11 As Global.DevComponents.DotNetBar.ButtonItem

    Friend WithEvents ButtonItem1 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As Global.DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem12 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Ventil As Global.DevComponents.DotNetBar.ButtonItem

    Private WithEvents superTabControl1 As Global.DevComponents.DotNetBar.SuperTabControl
    Private WithEvents superTabControlPanel1 As Global.DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelEx2 As Global.DevComponents.DotNetBar.PanelEx

    Private WithEvents recentPlacesItemsPanel As Global.DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX2 As Global.DevComponents.DotNetBar.LabelX
    Private WithEvents panelEx1 As Global.DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As Global.DevComponents.DotNetBar.ItemPanel
    Private WithEvents ItemPanel3 As Global.DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnRecenti_Apri As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Cartella As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Aggiorna As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Elimina As Global.DevComponents.DotNetBar.ButtonItem
    Private WithEvents labelX1 As Global.DevComponents.DotNetBar.LabelX
    Private WithEvents btnSuperTab_Recenti As Global.DevComponents.DotNetBar.SuperTabItem
    Private WithEvents btnSuperTab_Apri As Global.DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Opzioni As Global.DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ctrArchivi1 As Global.DevComponents.DotNetBar.Metro.MetroTilePanel
    Friend WithEvents ItemContainerArchivi As Global.DevComponents.DotNetBar.ItemContainer
    Friend WithEvents MetroTileItemRubinetti As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemTubi As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemVentil As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemCollettori As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemVetro As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemPavimento As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemValvole As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemT As Global.DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemAnagrafica As Global.DevComponents.DotNetBar.Metro.MetroTileItem
End Class
End Namespace
