Partial Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar

    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel

    Private WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Private WithEvents RibbonPanelCondo As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBarDisegna_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonBarDisegno_Strumenti As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnDisegno_Esporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Archivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarDisegno_Modifica As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnDisegno_Ruota As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Copia As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnDisegno_Modifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnDisegno_Elimina As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarDisegno_Nuovo As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnDisegno_Wizard As DevComponents.DotNetBar.ButtonItem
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
    Private WithEvents btn_New_Contabilizzazione As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Legge10 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Certifica As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_SolareT As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Solare_F As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_TURBO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Impianto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Diagnosi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btn_New_Libretto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHome_Open As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonPanelContabilizzazione As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBarStampa_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents RibbonPanelTermoregolazione As DevComponents.DotNetBar.RibbonPanel
    Private WithEvents RibbonBarCalcolo_Last As DevComponents.DotNetBar.RibbonBar
    Private WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Private WithEvents TABHome As DevComponents.DotNetBar.RibbonTabItem
    Private WithEvents TABDisegno As DevComponents.DotNetBar.RibbonTabItem
End Class
