Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.imp_graf
Imports LibraryEvidenzia
Imports TERMOLOG.ArchiviUI
Imports RensaTra
Imports TERMOLOG.Solare
Imports WW
Imports devDept.Geometry
Imports WW.Cad
Imports System.Resources
Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    Friend WithEvents butStampe_Acustilog As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_FEM_Superbonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_ModelloRelx_Superbonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_SchemiIdraulici_Superbonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Invernale_Superbonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Estivo_Superbonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_ModelloRelx_Ecobonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_ModelloRelx_Facciate As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_FEM_Ecobonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_SchemiIdraulici_Ecobonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Invernale_Ecobonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Estivo_Ecobonus As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_FEM_Facciate As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_SchemiIdraulici_Facciate As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Invernale_Facciate As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnStampe_Estivo_Facciate As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSuperTAB_Trasforma_APE As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnVerifiche_Esporta As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnStrutture_Stampa As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Calcolo_Sdisp As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSuperTAB_ImportaAltro As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnSuperTAB_TERMOTAB As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents RibbonPanelImpianti As DevComponents.DotNetBar.RibbonPanel

    Friend WithEvents NewTABImpianti As DevComponents.DotNetBar.RibbonTabItem

    Friend WithEvents PanelImpianti As Panel

    Friend WithEvents TabControlImpianti As Syncfusion.Windows.Forms.Tools.TabControlAdv

    Friend WithEvents TabH As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents TabC As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents TabW As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents TabLT As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents TabG As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents TabS As Syncfusion.Windows.Forms.Tools.TabPageAdv

    Friend WithEvents btnSI_Elimina_SI As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnSI_Elimina_TuttiSI As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnSI_Nuovo_SI As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnSI_Nuovo_SICompleto As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents RibbonBarSchemaImpianto As DevComponents.DotNetBar.RibbonBar

    Private WithEvents btnInvolucro_Snap As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents RibbonBarInvolucro_OmbreGrafiche As DevComponents.DotNetBar.RibbonBar

    Friend WithEvents btnInvolucro_Disegna_Aggetti As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Disegna_Altro As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Disegna_Altro_Parapetti As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Disegna_Altro_Pilastro As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Disegna_Ostacoli As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btnInvolucro_Disegna_OstacoloAlbero As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Disegna_UnaSonda As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnInvolucro_Disegna_Pannello As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents PanelImpianto_W As System.Windows.Forms.Panel

    Private WithEvents btnStrutture_Rel_Importa As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnVerifiche_Opzioni As DevComponents.DotNetBar.ButtonItem

End Class
