Namespace TERMOLOG.Impianti
    Partial Class frmMainImpianti
        Inherits DevComponents.DotNetBar.RibbonForm

        Friend WithEvents btnImpianto_ZoomTutto As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
        Friend WithEvents btnImpianto_ZoomFinestra As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Pan As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Griglia As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Orienta As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Ripeti As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Annulla As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Calcolo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Stampa As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Locale As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Generatore As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Tubo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Collega As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Collettore As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Radiatore As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Tee As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegna_Specchia As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegna_Ruota As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnOrienta_45 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnOrienta_90 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnOrienta_180 As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnOrienta_Angolo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
        Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
        Friend WithEvents RibbonBarHome_Last As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonBarHome_Supporto As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents btnHome_Manuale As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnHome_FAQ As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnHome_News As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents RibbonBarHome_Gestione As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents btnHome_Licenza As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnHome_Info As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnHome_Opzioni As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents RibbonBarHome_File As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents btnHome_Nuovo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnHome_Apri As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_Pannelli As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_Generatori As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_Tubi As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_Collettori As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnArchivi_Raccordi As DevComponents.DotNetBar.ButtonItem
    End Class
End Namespace
