Namespace TERMOLOG.Contabilizzazione
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents linkFAQ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderTutorials As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgramma As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents linkFolderProgetti As System.Windows.Forms.ToolStripStatusLabel

    Private WithEvents btnHelp As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Schermata As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_FAQ As DevComponents.DotNetBar.ButtonItem
    Private WithEvents txtSearchForHelp As DevComponents.DotNetBar.TextBoxItem
    Private WithEvents btnHelp_YouTube As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_DatiStudio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Abbonamento As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Cloud As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Proxy As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem15 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_AssistenzaRemota As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_PrintScreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ReportABug As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_HaspLog As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Java As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ZIPArchivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_UpLoad As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Autoupdate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_News As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSupertab_Nuovo As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents gridAppa As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents btnTermoReg_Calcola As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Archivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStagioni_Bolletta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_ImportaTermolog As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_ImportaExcel As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Wizard As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCondominio_Aggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemPanelHelp As DevComponents.DotNetBar.ItemPanel
    Private WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
