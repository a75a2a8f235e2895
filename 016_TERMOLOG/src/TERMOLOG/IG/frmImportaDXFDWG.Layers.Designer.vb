Namespace TERMOLOG.IG
Partial Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    Friend WithEvents cmbLayers_Finestre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Pavimenti As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Pavimenti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Soffitti As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Soffitti As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_FiloCopertura As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_FiloCopertura As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_Porte As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Porte As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chklayers_Ostacoli As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Ostacoli As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_aggettiH As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_AggettiH As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkLayers_pilastri As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLayers_Pilastri As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chkAssociaAuto As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeggiStruttureDaFile As System.Windows.Forms.CheckBox
    Friend WithEvents LabelHMin As System.Windows.Forms.Label
    Friend WithEvents txtHMin As System.Windows.Forms.TextBox
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CtrDXFDWGView1 As TERMOLOG.DXF_Viewer.ctrDXFDWGView
    Friend WithEvents lblDestra As System.Windows.Forms.Label
    Friend WithEvents lblSinistra As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkCentraDisegno As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnDuplica As DevComponents.DotNetBar.ButtonX
End Class
End Namespace
