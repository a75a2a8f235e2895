Namespace TERMOLOG.Contabilizzazione
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents CtrStagione_Risultati1 As ctrStagione_Risultati
    Friend WithEvents CtrTermoregolazione1 As ctrTermoregolazione
    Friend WithEvents PanelStagione_TutteUI As System.Windows.Forms.Panel
    Friend WithEvents CtrStagione_TutteUI1 As ctrStagione_TutteUI
    Friend WithEvents PanelDistribuzione As System.Windows.Forms.Panel
    Friend WithEvents CtrDistribuzione1 As ctrTermoregolazione_Distribuzione
    Friend WithEvents PanelTerminaleEmissione As System.Windows.Forms.Panel
    Friend WithEvents PanelColonna As System.Windows.Forms.Panel
    Friend WithEvents CtrColonna1 As ctrTermoregolazione_Colonna
    Friend WithEvents CtrTerminaliDiPiano1 As ctrTermoregolazione_TerminaliDiPiano
    Friend WithEvents PanelTermoregolazione_Risultati As System.Windows.Forms.Panel
    Friend WithEvents CtrTermoregolazione_Calcolo1 As ctrTermoregolazione_Calcolo
    Private WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Private WithEvents RibbonPanelHome As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBarHome_Supporto As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnHome_Manuale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_FreqAQ As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_NewsSito As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_Videocorso As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarHome_Licenza As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnHome_License As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_softwarea As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarHome_Termotab As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnHome_TERMOTAB As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarHome_Nuovo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnHome_New As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Legge10 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Certifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_SolareT As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Solare_F As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_TURBO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Impianto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Diagnosi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Libretto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_Open As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelCondo As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Private WithEvents TABHome As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents TABCondominio As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents RibbonPanelRipartizioneSpese As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonPanelTermoregolazione As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents TABTermoregolazione As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents TABSpese As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelContabilizzazione As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents TABContabilizzazione As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents btnTop_New As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
