Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare

Partial Public Class frmSolareFotovoltaico
  Inherits DevComponents.DotNetBar.RibbonForm

  Friend WithEvents RibbonPanel7 As DevComponents.DotNetBar.RibbonPanel
  Friend WithEvents TabBonus As DevComponents.DotNetBar.RibbonTabItem
  Friend WithEvents PanelBonusFiscali As System.Windows.Forms.Panel
  Friend WithEvents RibbonBarBonus_15459 As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents RibbonBarBonus_Strumenti As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents PanelAccumulo As System.Windows.Forms.Panel
  Friend WithEvents btnArchivioBatterie As DevComponents.DotNetBar.ButtonX
  Friend WithEvents txtCap As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Private WithEvents cmbBatteria As DevComponents.DotNetBar.Controls.ComboBoxEx
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents txtNumAcc As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label21 As System.Windows.Forms.Label
  Friend WithEvents CtrFabbisognoElettrico1 As TERMOLOG.Solare.ctrFabbisognoElettrico
  Friend WithEvents btnFAbbisogniElettrici_NuovoDiretto As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnFAbbisogniElettrici_Apparecchio As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnFAbbisogniElettrici_Elimina As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnFAbbisogniElettrici_Duplica As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnFAbbisogniElettrici_Converti As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btncartaSolare_OstacoloEdificio As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnCartaSolare_Raggio As DevComponents.DotNetBar.SliderItem
  Friend WithEvents btnCartaSolare_SpostaSfondo As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents pctSchema As System.Windows.Forms.PictureBox
  Friend WithEvents btnFAbbisogniElettrici_Bollette As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnFAbbisogniElettrici_New As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents RibbonBarCartaSolare_Sfondo As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents btnCartaSolare_EliminaSfondo As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnCartaSolare_SfondoGrigio As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnCartaSolare_IntensitàGrigio As DevComponents.DotNetBar.SliderItem
  Friend WithEvents RibbonBarCartaSolare_Opzioni As DevComponents.DotNetBar.RibbonBar
  Friend WithEvents btnCartaSolare_Ruota As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnBonus_Parametri As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnBonus_Stampa As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnCartaSolare_Rettangolare As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents btnCartaSolare_3D As DevComponents.DotNetBar.ButtonItem
  Friend WithEvents FlowLayoutPanelCartaSolare As System.Windows.Forms.FlowLayoutPanel
  Friend WithEvents RadioButtonSunChart_Cilindrica As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButtonSunChart_Circolare As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButtonSunChart_3D As System.Windows.Forms.RadioButton
  Friend WithEvents RibbonBarBonus_Last2 As DevComponents.DotNetBar.RibbonBar
End Class

End Namespace
