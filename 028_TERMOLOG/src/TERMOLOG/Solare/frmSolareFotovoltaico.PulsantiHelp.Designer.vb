Namespace TERMOLOG.Solare
Partial Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnHelp_Manuale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_AssistenzaRemota As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_PrintScreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ReportABug As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_HaspLog As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Java As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ZIPArchivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_UpLoad As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Esempi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Autoupdate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_News As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CtrRisultati As ctrPannelloFotovoltaico_Risultati
    Friend WithEvents ButtonItem27 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem28 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem29 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem30 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem31 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem32 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem33 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer3 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents RibbonPanel5 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents TabCartaSolare As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBarCartaSolare_Stampa As DevComponents.DotNetBar.RibbonBar

    Friend WithEvents btncartaSolare_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCartaSolare_Strumenti As DevComponents.DotNetBar.RibbonBar

    Friend WithEvents btnCartaSolare_Nuovo As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents ItemContainer13 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnCartaSolare_Seleziona As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents ItemContainer14 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btnCartaSolare_Proprieta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Undo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Redo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Orto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelCartaSolare2 As System.Windows.Forms.Panel
    Friend WithEvents btnDati_Anagrafica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents PanelCalcoloAutomatico As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbGradoVentilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelCalcoloNONAutomatico As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNOCT As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAltrePerdite As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtEffInverter As RensaTra.Controlli.LogicalTextBox
End Class
End Namespace
