Partial Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    Private WithEvents ExpandablePanelH As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents cmbH_ControlloTABS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_ControlloEmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblH_ClasseControlloTABS As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseControlloEmissione As System.Windows.Forms.Label
    Private WithEvents cmbH_RegolazioneAcqua As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_ControlloCircolazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_ControlloIntermittente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_GenerazioneCaldaie As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_GenerazionePDC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_GenerazioneUnita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_GestioneSequenziale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbH_TES As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblH_ClasseGestioneSequenziale As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseGenerazioneUnita As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseGenerazionePDC As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseGenerazioneCaldaie As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseControlloIntermittente As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseControlloCircolazione As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseRegolazioneAcqua As System.Windows.Forms.Label
    Private WithEvents lblH_ClasseTES As System.Windows.Forms.Label
    Private WithEvents tblH As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblH_Classe As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelW As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblW As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblW_ClasseControlloGeneratore As System.Windows.Forms.Label
    Private WithEvents lblW_ClasseControlloPDC As System.Windows.Forms.Label
    Private WithEvents cmbW_ControlloGeneratore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbW_ControlloPDC As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbW_ControlloCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbW_ControlloCircolazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblW_ClasseControlloCircolazione As System.Windows.Forms.Label
    Private WithEvents lblW_ClasseControlloCollettore As System.Windows.Forms.Label
    Private WithEvents lblW_Classe As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelC As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblC As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblC_ClasseControlloTABS As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseControlloEmissione As System.Windows.Forms.Label
    Private WithEvents cmbC_ControlloTABS As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_ControlloEmissione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_RegolazioneAcqua As DevComponents.DotNetBar.Controls.ComboBoxEx
End Class
