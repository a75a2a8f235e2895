Imports DevComponents.Editors
Imports RensaTra.Controlli
Partial Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ExpandablePanel_ZONA_CapacitàTermica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_LOCALE_ProgettoInvernale As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chkACS_Tutte As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelACS As System.Windows.Forms.Panel
    Friend WithEvents PanelCalcoloACS As System.Windows.Forms.Panel
    Friend WithEvents PanelggACS As System.Windows.Forms.Panel
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents txtGGAnno_11300 As System.Windows.Forms.TextBox
    Friend WithEvents RadioGGAnno_11300 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAnnoIntero_11300 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxACS_11300 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelNascosto As System.Windows.Forms.Panel
    Friend WithEvents StyleManagerAmbient1 As DevComponents.DotNetBar.StyleManagerAmbient
    Friend WithEvents ExpandablePanel_LOCALE_ProgettoEstivo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_LOCALE_Ventilazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_ZONA_UmDeum As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanel_ZONA_ACS As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStripListaIlluminazione As System.Windows.Forms.ToolStrip
    Friend WithEvents btnApparecchiatura_Elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApparecchiatura_Nuova As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExpandablePanel_ZONA_Ventilazione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmbEsposizione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbPermeabilitaInvolucro As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoCostruzione_Ventilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbClasseSchermatura_Ventilazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ExpandablePanel_ZONA_ProgettoInvernale As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cmbTempoRipresa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbCadutaTempAttenuazione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbMassaEdificio As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents Label64 As System.Windows.Forms.Label
    Public WithEvents Label66 As System.Windows.Forms.Label
    Public WithEvents Label67 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label68 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label71 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label70 As System.Windows.Forms.Label
    Public WithEvents txtfRH As LogicalTextBox
    Friend WithEvents ExpandablePanel_LOCALE_DatiGenerali As DevComponents.DotNetBar.ExpandablePanel
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTipologiaAmbiente As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents txtDescrizione_Locale As System.Windows.Forms.TextBox
    Public WithEvents _Label1_23 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtSupUtile_Locale As RensaTra.Controlli.LogicalHighlighted
    Public WithEvents Label25 As System.Windows.Forms.Label

End Class
