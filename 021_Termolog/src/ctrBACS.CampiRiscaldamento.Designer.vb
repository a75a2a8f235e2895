Partial Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    Private WithEvents cmbFin_Aperture As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblFin_ClasseAperture As System.Windows.Forms.Label
    Private WithEvents lblFin_Classe As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelTBM As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblTBM As TableLayoutPanel
    Private WithEvents lblTBM_ClasseTexe As Label
    Private WithEvents lblTBM_ClasseSetpoint As Label
    Private WithEvents cmbTBM_Texe As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTBM_Setpoint As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTBM_Guasti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTBM_Report As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblTBM_ClasseReport As Label
    Private WithEvents lblTBM_ClasseGuasti As Label
    Private WithEvents lblTBM_Classe As Label
    Private WithEvents cmbTBM_Produzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTBM_Recupero As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbTBM_Smartgrid As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblTBM_ClasseProduzione As Label
    Private WithEvents lblTBM_ClasseRecupero As Label
    Private WithEvents lblTBM_ClasseSmartgrid As Label
    Private WithEvents chkH_TES As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_ControlloEmissione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_ControlloTABS As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_RegolazioneAcqua As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_ControlloCircolazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_ControlloIntermittente As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_GenerazioneCaldaie As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_GenerazionePDC As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_GenerazioneUnita As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH_GestioneSequenziale As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkW_ControlloCircolazione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkW_ControlloPDC As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkW_ControlloGeneratore As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkW_ControlloCollettore As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_GestioneSequenziale As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_ControlloEmissione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_ControlloTABS As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_RegolazioneAcqua As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_ControlloDistribuzione As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_ControlloIntermittente As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkC_Interlock As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
