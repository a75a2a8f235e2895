Namespace TERMOLOG.Contabilizzazione
Partial Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents superTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Private WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Private WithEvents ItemPanel3 As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX1 As DevComponents.DotNetBar.LabelX
    Private WithEvents superTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Private WithEvents btnSuperTab_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Opzioni As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Esci As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelRadiatori As System.Windows.Forms.Panel
    Friend WithEvents CtrRadiatore1 As TERMOLOG.Contabilizzazione.ctrRadiatore
    Friend WithEvents PanelRadiatori_Titolo As System.Windows.Forms.Panel
    Friend WithEvents lblLocale As System.Windows.Forms.Label
    Friend WithEvents PanelCondominio As System.Windows.Forms.Panel
    Friend WithEvents PanelEdificio As System.Windows.Forms.Panel
    Friend WithEvents PanelSpese As System.Windows.Forms.Panel
    Friend WithEvents PanelTermoregolazione As System.Windows.Forms.Panel
    Friend WithEvents CtrCondominio1 As TERMOLOG.Contabilizzazione.ctrCondominio
    Private WithEvents btnSuperTab_Salva As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSupertab_SalvaConNome As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CtrAlbero1 As TERMOLOG.Contabilizzazione.ctrAlbero
    Friend WithEvents PanelAppartamento As System.Windows.Forms.Panel
    Friend WithEvents CtrEdificio1 As TERMOLOG.Contabilizzazione.ctrEdificio
    Friend WithEvents CtrAppartamento1 As TERMOLOG.Contabilizzazione.ctrAppartamento
    Friend WithEvents PanelAmbiente As System.Windows.Forms.Panel
    Friend WithEvents CtrAmbiente1 As TERMOLOG.Contabilizzazione.ctrAmbiente
    Friend WithEvents PanelContabilizzazione As System.Windows.Forms.Panel
    Friend WithEvents CtrContabilizzazione_DatiGenerali1 As TERMOLOG.Contabilizzazione.ctrContabilizzazione_DatiGenerali
    Friend WithEvents PanelContabilizzazione_Contabilizzazione As System.Windows.Forms.Panel
    Friend WithEvents CtrContabilizzazione_Contabilizzazione1 As ctrContabilizzazione_Contabilizzazione
    Friend WithEvents PanelVettore As System.Windows.Forms.Panel
    Friend WithEvents PanelGeneratore As Panel
    Friend WithEvents CtrContabilizzazione_Generatore1 As ctrContabilizzazione_Generatore
    Friend WithEvents CtrContabilizzazione_Vettore1 As ctrContabilizzazione_Vettore
    Friend WithEvents PanelStagione_LocaliCollettivi As Panel
    Friend WithEvents PanelStagione_UI As Panel
    Friend WithEvents PanelStagione_Generatori As Panel
    Friend WithEvents PanelStagione_Vettori As Panel
    Friend WithEvents PanelStagione As Panel
    Friend WithEvents CtrStagione_Vettori1 As ctrStagione_Vettori
    Friend WithEvents CtrStagione1 As ctrStagione
    Friend WithEvents CtrStagione_Generatori1 As ctrStagione_Generatori
    Friend WithEvents CtrStagione_UI1 As ctrStagione_UI
    Friend WithEvents CtrStagione_UI_Collettivi1 As ctrStagione_UI
    Friend WithEvents PanelContabilizzazione_UI As Panel
    Friend WithEvents CtrContabilizzazione_UI1 As ctrContabilizzazione_UI
    Friend WithEvents PanelContabilizzazione_Millesimi As Panel
    Friend WithEvents CtrContabilizzazione_Millesimi1 As ctrContabilizzazione_Millesimi
End Class
End Namespace
