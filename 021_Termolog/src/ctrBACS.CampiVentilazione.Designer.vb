Partial Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    Private WithEvents cmbC_ControlloDistribuzione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_ControlloIntermittente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_Interlock As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_ControlloGeneratori As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbC_GestioneSequenziale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblC_ClasseGestioneSequenziale As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseControlloGeneratori As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseInterlock As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseControlloIntermittente As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseControlloDistribuzione As System.Windows.Forms.Label
    Private WithEvents lblC_ClasseRegolazioneAcqua As System.Windows.Forms.Label
    Private WithEvents lblC_Classe As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelV As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblV As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblV_ClasseTuttaria As System.Windows.Forms.Label
    Private WithEvents lblV_ClassePortata As System.Windows.Forms.Label
    Private WithEvents cmbV_Tuttaria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Portata As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Misto As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_PortataEsterna As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Uta As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Antighiaccio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Recuperatore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Freecooling As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Taria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbV_Umidita As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblV_ClasseTaria As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseFreecooling As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseRecuperatore As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseAntighiaccio As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseUta As System.Windows.Forms.Label
    Private WithEvents lblV_ClassePortataEsterna As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseMisto As System.Windows.Forms.Label
    Private WithEvents lblV_ClasseUmidita As System.Windows.Forms.Label
    Private WithEvents lblV_Classe As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelL As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblL As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblL_ClasseOccupanti As System.Windows.Forms.Label
    Private WithEvents cmbL_Occupanti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbL_Naturale As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblL_ClasseNaturale As System.Windows.Forms.Label
    Private WithEvents lblL_Classe As System.Windows.Forms.Label
    Private WithEvents ExpandablePanelFin As DevComponents.DotNetBar.ExpandablePanel
    Private WithEvents tblFin As System.Windows.Forms.TableLayoutPanel

End Class
