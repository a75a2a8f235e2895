Namespace TERMOLOG.Impianti
    Partial Class frmMainImpianti
        Inherits DevComponents.DotNetBar.RibbonForm

        Friend WithEvents Ig1 As TERMOLOG.IG.IG
        Friend WithEvents RibbonControl2 As DevComponents.DotNetBar.RibbonControl
        Friend WithEvents RibbonPanel5 As DevComponents.DotNetBar.RibbonPanel
        Friend WithEvents RibbonPanel6 As DevComponents.DotNetBar.RibbonPanel
        Friend WithEvents RibbonBarImpianto_Elementi As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonBarImpianto_Seleziona As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonPanel8 As DevComponents.DotNetBar.RibbonPanel
        Friend WithEvents RibbonBarArchivi_Last As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonBarArchivi_Archivi As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents btnArchivi_Anagrafiche As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_RAdiatori As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ApplicationButton2 As DevComponents.DotNetBar.ApplicationButton
        Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents ButtonItem36 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem37 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem38 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem39 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem40 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem41 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
        Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
        Friend WithEvents ButtonItem42 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem43 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem44 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem45 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem46 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents ButtonItem47 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ButtonItem48 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents TABHome As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents TABArchivi As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents TABCalcolo As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents RibbonBarImpianto_Last As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonBarImpianto_Calcolo As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents btnImpianto_Seleziona As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ItemContainer12 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents btnImpianto_Modifica As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Cancella As DevComponents.DotNetBar.ButtonItem

    End Class
End Namespace
