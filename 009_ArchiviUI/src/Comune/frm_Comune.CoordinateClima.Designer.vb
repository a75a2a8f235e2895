Namespace Comune
Partial Class frm_Comune
    Inherits RensaTra.LogicalForm

    Friend WithEvents pnlZonaGeo As System.Windows.Forms.Panel
    Friend WithEvents cmbZonaGeo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZonaGeo As System.Windows.Forms.Label
    Friend WithEvents pnlAltezza As System.Windows.Forms.Panel
    Friend WithEvents txtAltezza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents pnlCoord As System.Windows.Forms.Panel
    Friend WithEvents lblCoord As System.Windows.Forms.Label
    Friend WithEvents cmbCoord As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents pnlCoordSess As System.Windows.Forms.Panel
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtLat_g As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLon_s As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLat_m As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLon_g As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLat_s As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLon_m As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblLonSess As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblLatSess As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents tblProgetto As System.Windows.Forms.TableLayoutPanel

    '---- VENTO
    Friend WithEvents PanelVento As System.Windows.Forms.Panel
    Friend WithEvents btnZonaVento As System.Windows.Forms.Button
    Friend WithEvents lblDirezioneVento As System.Windows.Forms.Label
    Friend WithEvents lblVelocitaVento As System.Windows.Forms.Label
    Friend WithEvents cmbDirezioneVento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtVelocitaVento As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblZonaVento As System.Windows.Forms.Label
    Friend WithEvents cmbZonaVento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelT As System.Windows.Forms.Panel
    Friend WithEvents lblTrif As System.Windows.Forms.Label
    Friend WithEvents txtTrif As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtDeltaTMax As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblDeltaTMax As System.Windows.Forms.Label
    Friend WithEvents lblTMax As System.Windows.Forms.Label

    Friend WithEvents PanelDatiClimatici_Origine As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbStazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblStazione As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblPeriodoDiRiscaldamento As System.Windows.Forms.Label
    Friend WithEvents lblAl As System.Windows.Forms.Label
    Friend WithEvents cmbZonaClimatica As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZonaClimatica As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDal As System.Windows.Forms.Label
    Friend WithEvents txtGradiGiorno As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblPeriodo As System.Windows.Forms.Label
    Friend WithEvents lblGradiGiorno As System.Windows.Forms.Label

    Private WithEvents tblOrari As TableLayoutPanel
    Private WithEvents ProgressOrari As DevComponents.DotNetBar.Controls.CircularProgress
    '---motore orario---'
    Private WithEvents CtrMotoreOrario_DatiClimatici1 As ArchiviUI.MotoreOrario.ctrMotoreOrario_DatiClimatici
End Class
End Namespace
