Namespace Comune
Partial Class frm_Comune
    Inherits RensaTra.LogicalForm

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControlMAIN As System.Windows.Forms.TabControl
    Friend WithEvents TabPageAnagrafica As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDatiClimaticiStandard As System.Windows.Forms.TabPage
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents cmdRegistra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmdStampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnAggiorna As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandablePanelMensili As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents btnTrif As System.Windows.Forms.Button
    Friend WithEvents TabPageDatiClimaticiTailored As System.Windows.Forms.TabPage
    Friend WithEvents PanelTEsterna As System.Windows.Forms.Panel
    Friend WithEvents PicTrif As System.Windows.Forms.PictureBox
    Friend WithEvents ExpandablePanelAnagrafica As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelDatiProgetto As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelDatiClimatici_Origine As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePaneldatiClimaticiMensili_Tailored As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkTailoredMensili As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPeriodoRisc As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageDatiClimaticiOrariStandard As System.Windows.Forms.TabPage
    Friend WithEvents ExpandablePanelOrari As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TabPageDatiClimaticiOrariTailored As System.Windows.Forms.TabPage
    Friend WithEvents ExpandablePaneldatiClimaticiOrari_Tailored As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LinkTailoredOrario As System.Windows.Forms.LinkLabel
    Private WithEvents chkStazioneProvincia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tipStazioneProvincia As RensaTra.Controlli.LogicalTipBox
    Private WithEvents chkTailoredMensili As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkTailoredOrario As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tblAnagrafica As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlItalia As System.Windows.Forms.Panel
    Friend WithEvents chkItalia As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents pnlCoordDec As System.Windows.Forms.Panel
    Friend WithEvents txtLat As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents txtLon As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblLonDec As System.Windows.Forms.Label
    Friend WithEvents lblLatDec As System.Windows.Forms.Label
    Friend WithEvents pnlRegione As System.Windows.Forms.Panel
    Friend WithEvents cmbRegione As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents lblRegione As System.Windows.Forms.Label
    Friend WithEvents lblProvincia As System.Windows.Forms.Label
    Friend WithEvents cmbProvincia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents pnlNazione As System.Windows.Forms.Panel
    Friend WithEvents txtNazione As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtTimezone As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblTimezone As System.Windows.Forms.Label
    Friend WithEvents lblNazione As System.Windows.Forms.Label
    Friend WithEvents pnlComune As System.Windows.Forms.Panel
    Friend WithEvents txtComune As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblComune As System.Windows.Forms.Label
    Friend WithEvents pnlIstat As System.Windows.Forms.Panel
    Friend WithEvents txtIstat As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblIstat As System.Windows.Forms.Label
    Friend WithEvents lblCatCatastale As System.Windows.Forms.Label
    Friend WithEvents txtCatCatastale As RensaTra.Controlli.LogicalTextBox
    Friend WithEvents lblCAP As System.Windows.Forms.Label
    Friend WithEvents txtCAP As RensaTra.Controlli.LogicalTextBox
End Class
End Namespace
