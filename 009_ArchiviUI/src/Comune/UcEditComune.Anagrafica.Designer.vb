Imports RensaTra.Controlli
Imports RensaTra.Text
Imports RensaTra
Imports LOGICAL.AccessoDati
Namespace Comune
Partial Public Class UcEditComune
    Inherits RensaTra.SearchAndEdit.EditControlBase

    Friend WithEvents TabControlMAIN As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAnagrafica As System.Windows.Forms.TabPage
    Friend WithEvents pctLogo As LogicalPictureBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtLon_s As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLat_s As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblCatCatastale As System.Windows.Forms.Label
    Friend WithEvents txtCatCatastale As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbProvincia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblNazione As System.Windows.Forms.Label
    Friend WithEvents cmbZonaGeo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtIstat As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents cmbRegione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblZonaGeo As System.Windows.Forms.Label
    Friend WithEvents lblComune As System.Windows.Forms.Label
    Friend WithEvents lblRegione As System.Windows.Forms.Label
    Friend WithEvents lblCAP As System.Windows.Forms.Label
    Friend WithEvents txtCAP As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblIstat As System.Windows.Forms.Label
    Friend WithEvents lblProvincia As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblLatSess As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtLat_g As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblLonSess As System.Windows.Forms.Label
    Friend WithEvents txtLon_m As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLon_g As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLat_m As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblAltezza As System.Windows.Forms.Label
    Friend WithEvents txtAltezza As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents TabPageDatiClimaticiStandard As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDocumenti As System.Windows.Forms.TabPage
    Friend WithEvents CtrDocs1 As TERMOLOG.Archivi.ctrDocs
    Friend WithEvents TabPageImmagine As System.Windows.Forms.TabPage
    Friend WithEvents pctImmagine As RensaTra.Controlli.LogicalPictureBox
    Friend WithEvents lblTimezone As System.Windows.Forms.Label
    Friend WithEvents txtTimezone As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents ExpandablePanelAnagrafica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tblAnagrafica As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlRegione As System.Windows.Forms.Panel
    Friend WithEvents pnlNazione As System.Windows.Forms.Panel
    Friend WithEvents txtNazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents pnlComune As System.Windows.Forms.Panel
    Friend WithEvents pnlIstat As System.Windows.Forms.Panel
    Friend WithEvents pnlZonaGeo As System.Windows.Forms.Panel
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents pnlAltezza As System.Windows.Forms.Panel
    Friend WithEvents pnlCoord As System.Windows.Forms.Panel
    Friend WithEvents pnlCoordSess As System.Windows.Forms.Panel
End Class
End Namespace
