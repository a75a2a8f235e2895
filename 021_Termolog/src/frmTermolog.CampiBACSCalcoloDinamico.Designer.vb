Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Private WithEvents btnVerifiche_EsportazioneSingola As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnVerifiche_EsportazioneCompleta As DevComponents.DotNetBar.ButtonItem


    Friend WithEvents btnInvolucro_Calcolo_AssPonti As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblbtnInvolucroLocali As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lblbtninvolucroZNR As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnInvolucro_Disegno_FromPuntoToZNR As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Disegno_FromPuntiToZNR As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnInvolucro_Disegno_FromDXFToZNR As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnSuperTAB_ImportaXMLEsteso As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_Decreto As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_Riciclabilita As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_Esporta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_EsportazioneSingola As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_EsportazioneCompleta As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCAM_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_EnergyGap As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lblStatusModificato As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents butStampe_AQE_Superbonus As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butStampe_AQE_Ecobonus As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents butStampe_AQE_Facciate As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnCalcolo_Motore As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnVerifiche_Motore As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btnSuperTAB_RipristinaFile_File As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTAB_RipristinaFile_Archivio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSuperTAB_ImportaIFC As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnBACS_Stampa As DevComponents.DotNetBar.ButtonItem
    Private WithEvents RibbonBarCalcolo_CalcoloOrario As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCalcoloDinamico_Relazione As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcoloDinamico_Esporta As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcoloDinamico_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcoloDinamico_Risultati As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCalcoloDinamico_ProfiliUso As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Private WithEvents btnBACS_Classe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBACS_ClasseA As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBACS_ClasseB As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBACS_ClasseC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnBACS_ClasseD As DevComponents.DotNetBar.ButtonItem
End Class
