' Declares, in one part of the partial ribbon form frmMainImpianti, the DotNetBar items for the
' help, Autoupdate and News buttons and for the TABRelazione, TABRisultati and TABStampa ribbon
' tabs with their panels, bars, labels and buttons. Every field is WithEvents, so any method of
' the class with a Handles clause naming one of them runs on that item's events. Reassigning such
' a field moves those handlers from the old item to the new one.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Ribbon
Imports Syncfusion.Windows.Forms.Tools, System.IO
Imports System.Net.Mail
Imports Syncfusion.WinForms.GridExcelConverter
Imports Syncfusion.GridExcelConverter
Imports Termolog.Impianti.frmImpianto_CasseGCX
Imports termolog.Moduli
Imports termolog.frmMain
Imports termolog.Archivi


Namespace TERMOLOG.Impianti
    Partial Public Class frmMainImpianti
        Inherits DevComponents.DotNetBar.RibbonForm

        'Ricerca Manuale
        Private WithEvents btnHelp_Manuale As DevComponents.DotNetBar.ButtonItem
        ''' <summary>
        ''' Private means only code inside frmMainImpianti, in any of its partial files, can reach
        ''' these help buttons. A WithEvents field still set to Nothing raises no events, so
        ''' handlers bound with Handles do nothing until an item is assigned.
        ''' </summary>
        Private WithEvents btnHelp_AssistenzaRemota As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_PrintScreen As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_ReportABug As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_HaspLog As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_Java As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_ZIPArchivio As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_UpLoad As DevComponents.DotNetBar.ButtonItem
        Private WithEvents btnHelp_Esempi As DevComponents.DotNetBar.ButtonItem

        'Autoupdate Manager
        Private WithEvents btnHelp_Autoupdate As DevComponents.DotNetBar.ButtonItem

        'News 
        Private WithEvents btnHelp_News As DevComponents.DotNetBar.ButtonItem
        ''' <summary>
        ''' This field is Private like the help buttons. Unlike the Friend ribbon fields below,
        ''' other classes in the assembly cannot reach it.
        ''' </summary>
        Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem

        ''' <summary>
        ''' Friend exposes these ribbon fields to any code in the same assembly. In DotNetBar a
        ''' RibbonTabItem selects a RibbonPanel, a RibbonPanel hosts RibbonBar groups, and each
        ''' RibbonBar lists ButtonItem and LabelItem entries.
        ''' </summary>
        Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
        Friend WithEvents RibbonBarRelazione_Last As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents RibbonBarRelazione_Strumenti As DevComponents.DotNetBar.RibbonBar
        Friend WithEvents TABRelazione As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents btnImpianto_Strumenti As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Stampa_Esporta As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Stampa_Stampa As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Stampa_Relazione As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
        Friend WithEvents btnImpianto_Disegno_AttivaCommenti As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_DisegnaSPline As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_SpezzaTubo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
        Friend WithEvents btnImpianto_Disegno_EliminaSfondo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_CentraSfondo As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents LabelItem4 As DevComponents.DotNetBar.LabelItem
        Friend WithEvents btnImpianto_Disegno_Livello As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Dispersioni As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents LabelItem5 As DevComponents.DotNetBar.LabelItem
        Friend WithEvents btnImpianto_Disegno_Tubi_H As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Tubi_V As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Tubi_Paralleli As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Tubi_Unisci As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Misura As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents btnImpianto_Disegno_Tubo_TogliPunto As DevComponents.DotNetBar.ButtonItem
        Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
        Friend WithEvents RibbonPanel3 As DevComponents.DotNetBar.RibbonPanel
        ''' <summary>
        ''' TABRisultati and TABStampa are tab items like TABRelazione. These declarations do not
        ''' decide which of RibbonPanel1 to RibbonPanel3 each tab shows; the tab's Panel property
        ''' sets that.
        ''' </summary>
        Friend WithEvents TABRisultati As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents TABStampa As DevComponents.DotNetBar.RibbonTabItem
        Friend WithEvents btnImpianto_Tubo_Normale As DevComponents.DotNetBar.ButtonItem

    End Class

End Namespace
