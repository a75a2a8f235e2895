Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Metro

Namespace TERMOLOG.Impianti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Ig1 As IG.IG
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
    Friend WithEvents btnArchivi_Curve As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Rubinetti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Valvole As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_T As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Detentori As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_PAvimenti As DevComponents.DotNetBar.ButtonItem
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
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnArchivi_Ventil As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents labelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnRecenti_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Cartella As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnRecenti_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents labelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnSuperTab_Recenti As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ctrArchivi1 As DevComponents.DotNetBar.Metro.MetroTilePanel
    Friend WithEvents ItemContainerArchivi As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents MetroTileItemRubinetti As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemTubi As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemVentil As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemCollettori As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemVetro As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemPavimento As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemValvole As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemT As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemAnagrafica As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemPannelli As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemRadiatori As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemGeneratore As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents MetroTileItemWeb As Metro.MetroTileItem
    Friend WithEvents MetroTileItemCurve As Metro.MetroTileItem
    Friend WithEvents MetroTileItemValvoleDetentori As Metro.MetroTileItem
    Friend WithEvents btnSuperTab_ImportaDaTERMOLOG As ButtonItem
    Friend WithEvents btnSuperTab_Stampa As ButtonItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnSuperTab_Nuovo As ButtonItem
    Friend WithEvents btnSuperTab_Salva As ButtonItem
    Friend WithEvents btnTop_New As ButtonItem
    Friend WithEvents btnTop_Save As ButtonItem
    Friend WithEvents btnTop_Apri As ButtonItem
    Friend WithEvents btnTop_Stampa As ButtonItem
    Friend WithEvents btnSuperTab_SalvaConNome As ButtonItem
    Friend WithEvents btnTop_Cloud As ButtonItem
    Friend WithEvents btnTop_Calcolo As ButtonItem
    Friend WithEvents btnSuperTab_Esci As ButtonItem
    Friend WithEvents btnArchivi_ValvoleTermostatiche As ButtonItem
    Friend WithEvents btnArchivi_Ripartitori As ButtonItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents lblStatus As ToolStripStatusLabel
    Friend WithEvents ProgressBar As ToolStripProgressBar
    Friend WithEvents linkFAQ As ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As ToolStripStatusLabel
    Friend WithEvents btnHelp As ButtonItem
    Friend WithEvents btnHelp_Schermata As ButtonItem
    Friend WithEvents btnHelp_FAQ As ButtonItem
    Friend WithEvents txtSearchForHelp As TextBoxItem
    Friend WithEvents btnHelp_YouTube As ButtonItem
    Friend WithEvents btnHelp_Forum As ButtonItem
    Friend WithEvents btnHelp_VideoCORSO As ButtonItem
    Friend WithEvents btnHelp_DatiStudio As ButtonItem
    Friend WithEvents btnHelp_Abbonamento As ButtonItem
    Friend WithEvents btnHelp_Cloud As ButtonItem
    Friend WithEvents btnHelp_Proxy As ButtonItem
    Friend WithEvents btnHelp_Manuale As ButtonItem
    Friend WithEvents btnHelp_AssistenzaRemota As ButtonItem
    Friend WithEvents btnHelp_PrintScreen As ButtonItem
    Friend WithEvents btnHelp_ReportABug As ButtonItem
    Friend WithEvents btnHelp_HaspLog As ButtonItem
    Friend WithEvents btnHelp_Java As ButtonItem
    Friend WithEvents btnHelp_ZIPArchivio As ButtonItem
    Friend WithEvents btnHelp_UpLoad As ButtonItem
    Friend WithEvents btnHelp_Esempi As ButtonItem
    Friend WithEvents btnHelp_Autoupdate As ButtonItem
    Friend WithEvents btnHelp_News As ButtonItem
    Friend WithEvents btnSuperTab_Condividi As ButtonItem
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
    Friend WithEvents TABRisultati As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents TABStampa As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents btnImpianto_Tubo_Normale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Tubo_Adduzione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Montante_Collega As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Montante_Proviene As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Emettitore_Radiatore As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Emettitore_Ventilo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Emettitore_PAnnello As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Altro_T As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Altro_Curva As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Altro_Valvola As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Altro_Rubinetto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Locale_PuntoInterno As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Locale_PerPunti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Locale_DXF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarStampa_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarRisultati_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarStampa_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarStampa_Stampa As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarRisultati_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnImpianto_Locale_Dispersioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnDisegno_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Calcolo_Progetto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Calcolo_Verifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Emettitori As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Calcolo_Scenario As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Calcolo_ProgettaEConsolida As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Calcolo_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents btnImpianto_Tubo_Normale_Sec As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnImpianto_Tubo_Opzioni As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem6 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem7 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnSuperTab_VideoCORSO As ButtonItem
    Friend WithEvents btnSuperTab_Note As ButtonItem
    Friend WithEvents LabelItem9 As LabelItem
    Friend WithEvents btnSuperTab_Licenza As ButtonItem
    Friend WithEvents ctrRelazione1 As ctrDatiGenerali
    Friend WithEvents ctrRisultatiCalcolo1 As ctrRisultati
    Friend WithEvents ctrStampe1 As ctrStampa
    Friend WithEvents ctrToolbar1 As IG.ctrBarraComandi
    Friend WithEvents TABUI As DevComponents.DotNetBar.RibbonTabItem
    Private btnSuperTab_EsportaContab As DevComponents.DotNetBar.ButtonItem
    Private btnInvolucro_3D2D As DevComponents.DotNetBar.ButtonItem
    Private btnInvolucro_3D_Foto As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Grid_OnOff As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Grid_Passo As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Grid_Imposta As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Grid_Reset As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Semplice As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_OpzioniEmettitori As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Area As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Manuale_Spirale As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Manuale_Serpentina As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Estendi As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Esecutivo As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_AggiornaDaArchivio As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Regola As DevComponents.DotNetBar.ButtonItem
    Private btnImpianto_Pannello_Infittisci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnHelp_AttivaHelpFast As DevComponents.DotNetBar.ButtonItem
    Private pCreaSelfService As Boolean
    Friend WithEvents frmAnte As IG.frmAnteprima
    Private pMinutiPerTicketRapidi As Integer
    Private Const cMinutiUpdateTicketRapidi As Integer = 15
End Class
End Namespace
